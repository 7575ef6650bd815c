/*
 * Shows a set of stored documents as file icons in a WPF user control, lets the user add files by
 * dropping them and remove the selected one with the Delete key, and writes the set back to SQL
 * Server through stored procedures. Documents loaded from the database are first written to a
 * Palladium folder under the user's ApplicationData folder, and their file names are pointed at
 * those copies so icons can be taken from real files. Each icon is kept both in Children and in
 * the Container panel, and icon selection events are re-raised as this control's own bubbling
 * SelectionChanged event. Save replaces the rows the search returns for TransactionID with the
 * current icons and removes the local copies.
 */
using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.IO;
using System.Data.SqlClient;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Drawing.Imaging;
using System.Windows.Interop;
using System.Windows.Input;
using Palladium.Controls.Properties;
namespace Palladium.Controls
{
    /// <summary>
    /// Interaction logic for PODFileIcons.xaml
    /// </summary>
    public partial class PODFileIcons : System.Windows.Controls.UserControl
    {


        /// <summary>
        /// Document number that ties this control's files to the database: Save and RefreshForm
        /// search by it, and Save stamps it on every row it stores.
        /// </summary>
        public string TransactionID { get; set; }
        #region events
        /// <summary>
        /// Bubbling event raised whenever a child icon's SelectionChangedEvent reaches this
        /// control, so a parent can listen here instead of on each icon.
        /// </summary>
        public static readonly RoutedEvent SelectionChangedEvent = EventManager.RegisterRoutedEvent("SelectionChangedEvent", RoutingStrategy.Bubble, typeof(RoutedEventHandler), typeof(PODFileIcons));
        public event RoutedEventHandler SelectionChanged
        {
            add { AddHandler(SelectionChangedEvent, value); }
            remove{ RemoveHandler(SelectionChangedEvent, value);}
        }
        #endregion
        private List<PODFileIcon> _selectedItems = new List<PODFileIcon>();
        /// <summary>
        /// Holds the same icons, in the same order, as Container.Children; AddFile and Remove
        /// update both, and Save and the drop check read this list.
        /// </summary>
        private List<PODFileIcon> _children = new List<PODFileIcon>();
        /// <summary>
        /// Passed to General.OpenConnection by every data method; it stays empty when the
        /// parameterless constructor is used.
        /// </summary>
        private string _connectionString = string.Empty;
        /// <summary>
        /// Written to strUserName on each document that Save stores.
        /// </summary>
        private string _userName = string.Empty;
        /// <summary>
        /// The icon that Remove takes out of both lists; both Delete and the Delete key act on it.
        /// </summary>
        public PODFileIcon SelectedItem { get; set; }
        public List<PODFileIcon> SelectedItems 
        { 
            get
            {
                return _selectedItems; 
            }
            set
            {
                _selectedItems = value;
            }
        }
        public List<PODFileIcon> Children 
        { 
            get
            {
                return _children; 
            }
            set
            {
                _children = value;
            }
        }

        /// <summary>
        /// Leaves TransactionID null and the connection string and user name empty; files can still
        /// be shown with AddFile or AddFiles.
        /// </summary>
        public PODFileIcons()
        {
            InitializeComponent();
        }
        /// <summary>
        /// Loads the given documents: each one is written to the local Palladium folder and shown
        /// as an icon. That folder under ApplicationData must already exist, since
        /// File.WriteAllBytes does not create folders.
        /// </summary>
        public PODFileIcons(string ConnectionString, string TransactionID, string UserName, List<Palladium.DAL.Document> Documents)
        {
            InitializeComponent();
            this.TransactionID = TransactionID;
            _connectionString = ConnectionString;
            _userName = UserName;
            foreach(Palladium.DAL.Document doc in Documents)
            {
                string fileName = Path.GetFileName(doc.strFileName);
                // Example: strFileName D:\scans\invoice.pdf becomes
                // <ApplicationData>\Palladium\invoice.pdf. Two documents with the same file name
                // map to the same copy, and the later one overwrites the earlier.
                string tempLocation = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + fileName;
                // Writes varFile to that copy so that ExtractAssociatedIcon in AddFile has a real
                // file to read.
                File.WriteAllBytes(tempLocation, doc.varFile);
                // From here on the document points at the local copy, which is the path Save
                // stores as strFileName and the name DeleteFromFolder and Save look for.
                doc.strFileName = tempLocation;
                AddFile(doc);
            }
        }
        /// <summary>
        /// Builds one PODFileIcon for a document and appends it to both Children and Container. The
        /// document's strFileName must name a file on disk for its own associated icon to show;
        /// otherwise the Document resource icon is used.
        /// </summary>
        public void AddFile(Palladium.DAL.Document doc)
        {
            PODFileIcon icon = new PODFileIcon();
            Bitmap t_bitmap;
            // Any exception, including a missing file, falls back to the built-in Document icon
            // instead of failing the add.
            try
            {
                t_bitmap = System.Drawing.Icon.ExtractAssociatedIcon(doc.strFileName).ToBitmap();

            }
            catch(Exception)
            {
                t_bitmap = Properties.Resources.Document.ToBitmap();
            }

            icon.imgIcon.Source = t_bitmap.ToBitmapImage();
            // Shows the name without folder or extension, e.g. invoice for ...\invoice.pdf.
            icon.txtFileName.Text = Path.GetFileNameWithoutExtension(doc.strFileName);
            icon.Visibility = Visibility.Visible;
            icon.Parent = this;
            icon.DocumentFile = doc;
            // Index is the icon's zero-based position in Container at the moment it is added: with
            // three icons already there, the new one gets 3.
            icon.Index = this.Container.Children.Count;
            // Removing before adding keeps a single registration of the forwarding handler on this
            // control however many files are added, since delegates to the same method on the same
            // instance compare equal; without the removal each AddFile would add another handler
            // and SelectionChanged would fire once per added file.
            this.RemoveHandler(PODFileIcon.SelectionChangedEvent, new RoutedEventHandler(_icon_SelectedItemChanged));
            this.AddHandler(PODFileIcon.SelectionChangedEvent, new RoutedEventHandler(_icon_SelectedItemChanged));
            this.Children.Add(icon);
            this.Container.Children.Add(icon);

        }
        /// <summary>
        /// Turns an icon's SelectionChangedEvent into this control's own event; the incoming args
        /// are not passed on, so listeners learn only that the selection changed and read
        /// SelectedItem themselves.
        /// </summary>
        private void _icon_SelectedItemChanged(object sender, RoutedEventArgs e)
        {
            this.RaiseEvent(new RoutedEventArgs(SelectionChangedEvent));
        }
        /// <summary>
        /// Adds documents as they are, without the local copy that the constructor makes, so each
        /// strFileName should already point at a file for its icon to show.
        /// </summary>
        public void AddFiles(List<Palladium.DAL.Document> Files)
        {
            foreach(Palladium.DAL.Document doc in Files)
            {
                AddFile(doc);
            }
        }


        /// <summary>
        /// Accepts files dropped from the shell. A file is skipped when a copy with its name
        /// already sits in the local Palladium folder or when an icon with the same file name is
        /// already shown; e.g. dropping C:\new\a.pdf while an icon's file is ...\Palladium\a.pdf
        /// adds nothing. Accepted files keep their original path and have their bytes read into
        /// varFile at drop time.
        /// </summary>
        private void UserControl_Drop(object sender, DragEventArgs e)
        {
            // Drops that carry no file list give null here, and the empty array turns them into a
            // no-op.
            string[] filenames = (string[])e.Data.GetData(DataFormats.FileDrop) ?? new string[0];
            List<string> existingFiles = new List<string>();
            // Collects bare file names only, so the same name from different folders counts as
            // already present.
            foreach (PODFileIcon x in Children)
            {
                existingFiles.Add(Path.GetFileName(x.DocumentFile.strFileName));
            }
            foreach (string file in filenames)
            {
                Palladium.DAL.Document doc = new Palladium.DAL.Document();
                doc.strFileName = file;

                // The folder check also blocks a file whose name matches a copy left behind by an
                // earlier load, even when no icon shows it now.
                if(!File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + Path.GetFileName(doc.strFileName)) && !existingFiles.Contains(Path.GetFileName(doc.strFileName)))
                {
                    // Reads the whole file now, so Save stores the content as it was when dropped.
                    doc.varFile = File.ReadAllBytes(file);
                    AddFile(doc);
                }
               
            }
            // Marks the drop handled so it does not bubble further up the tree.
            e.Handled = true;
        }
 
        /// <summary>
        /// The Delete key removes the selected icon from the view only; the stored rows change on
        /// the next Save.
        /// </summary>
        private void UserControl_KeyDown(object sender, KeyEventArgs e)
        {
            if(e.Key == Key.Delete)
            {
                Remove();
            }
        }
        /// <summary>
        /// Public entry to the same removal that the Delete key triggers.
        /// </summary>
        public void Delete()
        {
            Remove();
        }
        /// <summary>
        /// Takes SelectedItem out of both Children and Container so the two lists stay in step; the
        /// local copy in the Palladium folder is not deleted here.
        /// </summary>
        private void Remove()
        {
            Children.Remove(SelectedItem);
            Container.Children.Remove(SelectedItem);
        }

        /// <summary>
        /// Deletes the local copy, matched by file name, for every icon that has a document, and
        /// leaves the icons themselves in place; the File.Exists check lets it run more than once
        /// without failing.
        /// </summary>
        public void DeleteFromFolder()
        {
            foreach (PODFileIcon doc in Children)
            {
                if (doc.DocumentFile != null)
                {
                    if (File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + Path.GetFileName(doc.DocumentFile.strFileName)))
                    {
                        File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + Path.GetFileName(doc.DocumentFile.strFileName));
                    }

                }
            }
        }
        /// <summary>
        /// Loads every stored document for TransactionID and adds each as an icon the same way the
        /// constructor does, including the local copy; icons already shown are kept.
        /// </summary>
        private void RefreshForm()
        {
            Palladium.DAL.Document documents = new Palladium.DAL.Document();
            documents.strDocumentNumber = TransactionID;
            foreach(Palladium.DAL.Document doc in Documents_Search(documents))
            {
                string fileName = Path.GetFileName(doc.strFileName);
                string tempLocation = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + fileName;
                File.WriteAllBytes(tempLocation, doc.varFile);
                doc.strFileName = tempLocation;
                AddFile(doc);
            }
        }

        /// <summary>
        /// Replaces the stored set for TransactionID: it first deletes each row the search returns,
        /// then stores every current icon as a new row. Because the new documents carry no
        /// lngDocumentID, Documents_Save sends no ID parameter for them.
        /// </summary>
        public void Save()
        {
            Palladium.DAL.Document documents = new Palladium.DAL.Document();
            documents.strDocumentNumber = TransactionID;
            foreach(Palladium.DAL.Document doc in Documents_Search(documents))
            {
                long? lngDocumentID;
                lngDocumentID = null;
                lngDocumentID = doc.lngDocumentID;
                // Documents_Search sets lngDocumentID to 0 when the column is null, so HasValue
                // holds for each row it returns.
                if (lngDocumentID.HasValue)
                {
                    Documents_Delete(Convert.ToInt64(lngDocumentID));
                }
            }
            foreach (PODFileIcon icon in Children)
            {
                // A fresh Document copies the icon's fields except lngDocumentID, and stamps the
                // current time, this control's user name and bitEnc false.
                Palladium.DAL.Document doc = new Palladium.DAL.Document();
                doc.strDocumentNumber = TransactionID;
                // For icons loaded from the database this is the local copy's full path; for
                // dropped files it is the path the file was dropped from.
                doc.strFileName = icon.DocumentFile.strFileName;
                doc.strExtension = icon.DocumentFile.strExtension;
                doc.dteModified = DateTime.Now;
                doc.intSize = icon.DocumentFile.intSize;
                doc.bitEnc = false;
                doc.varFile = icon.DocumentFile.varFile;
                doc.strDescription = icon.DocumentFile.strDescription;
                doc.strType = icon.DocumentFile.strType;
                doc.intAttachOn = icon.DocumentFile.intAttachOn;
                doc.strUserName = _userName;
                Documents_Save(doc);
                // Documents_Save removes the copy after a successful call, so the existence check
                // keeps this delete from failing when the file is already gone.
                if (File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + Path.GetFileName(doc.strFileName)))
                {
                    File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + Path.GetFileName(doc.strFileName));
                }
            }
        }
        #region DataMethods
        /// <summary>
        /// Runs prDocuments_Delete for one ID; the scalar result is not used.
        /// </summary>
        public void Documents_Delete(long lngDocumentID)
        {
            try
            {
                using (SqlConnection oConnection = General.OpenConnection(_connectionString))
                {
                using (SqlCommand oCommand = new SqlCommand("prDocuments_Delete", oConnection))
                {
                    oCommand.CommandType = CommandType.StoredProcedure;
                    oCommand.Parameters.AddWithValue("lngDocumentID", lngDocumentID);
                    oCommand.ExecuteScalar();
                }
                }
            }
            catch (Exception ex)
            {
                // Each data method ends its catch this way: General.CloseConnection is called and
                // the exception is rethrown to the caller.
                General.CloseConnection();
                throw (ex);
            }
        }
        /// <summary>
        /// Stores one document with prDocuments_Save. Only fields that are set become parameters:
        /// null strings and empty nullable values are left out rather than sent as database nulls,
        /// e.g. a document with no description sends no strDescription parameter. After the call it
        /// deletes the local copy in the Palladium folder whose name matches strFileName.
        /// </summary>
        public void Documents_Save(Palladium.DAL.Document _documents)
        {
            try
            {
                using (SqlConnection oConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand oCommand = new SqlCommand("prDocuments_Save", oConnection))
                    {
                        oCommand.CommandType = CommandType.StoredProcedure;
                        if (_documents.lngDocumentID.HasValue)
                        {
                            oCommand.Parameters.AddWithValue("lngDocumentID", _documents.lngDocumentID);
                        }

                        if (_documents.strDocumentNumber != null)
                        {
                            oCommand.Parameters.AddWithValue("strDocumentNumber", _documents.strDocumentNumber);
                        }

                        if (_documents.strFileName != null)
                        {
                            oCommand.Parameters.AddWithValue("strFileName", _documents.strFileName);
                        }

                        if (_documents.strDescription != null)
                        {
                            oCommand.Parameters.AddWithValue("strDescription", _documents.strDescription);
                        }

                        if (_documents.strExtension != null)
                        {
                            oCommand.Parameters.AddWithValue("strExtension", _documents.strExtension);
                        }

                        if (_documents.varFile != null)
                        {
                            oCommand.Parameters.AddWithValue("varFile", _documents.varFile);
                        }

                        if (_documents.dteModified.HasValue)
                        {
                            oCommand.Parameters.AddWithValue("dteModified", _documents.dteModified);
                        }

                        if (_documents.strType != null)
                        {
                            oCommand.Parameters.AddWithValue("strType", _documents.strType);
                        }

                        if (_documents.intSize.HasValue)
                        {
                            oCommand.Parameters.AddWithValue("intSize", _documents.intSize);
                        }

                        if (_documents.strUserName != null)
                        {
                            oCommand.Parameters.AddWithValue("strUserName", _documents.strUserName);
                        }

                        if (_documents.bitEnc.HasValue)
                        {
                            oCommand.Parameters.AddWithValue("bitEnc", _documents.bitEnc);
                        }

                        if (_documents.intAttachOn.HasValue)
                        {
                            oCommand.Parameters.AddWithValue("intAttachOn", _documents.intAttachOn);
                        }
                        // ExecuteScalar runs the procedure; any value it returns is ignored.
                        oCommand.ExecuteScalar();
                        // Runs only after the procedure succeeds, so a failed save goes to the
                        // catch and leaves the local copy in place.
                        if (File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + Path.GetFileName(_documents.strFileName)))
                        {
                            File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + @"\Palladium\" + Path.GetFileName(_documents.strFileName));
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw (ex);
            }
        }
        /// <summary>
        /// Runs prDocuments_Search with a parameter for each set field of the filter document, by
        /// the same rule Documents_Save uses, and maps each returned row to a new Document. Save
        /// and RefreshForm pass a filter with only strDocumentNumber set.
        /// </summary>
        public List<Palladium.DAL.Document> Documents_Search(Palladium.DAL.Document _documents)
        {
            try
            {
                using (SqlConnection oConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand oCommand = new SqlCommand("prDocuments_Search", oConnection))
                    {
                        oCommand.CommandType = CommandType.StoredProcedure;
                        if (_documents.lngDocumentID.HasValue)
                        {
                            oCommand.Parameters.AddWithValue("lngDocumentID", _documents.lngDocumentID);
                        }

                        if (_documents.strDocumentNumber != null)
                        {
                            oCommand.Parameters.AddWithValue("strDocumentNumber", _documents.strDocumentNumber);
                        }

                        if (_documents.strFileName != null)
                        {
                            oCommand.Parameters.AddWithValue("strFileName", _documents.strFileName);
                        }

                        if (_documents.strDescription != null)
                        {
                            oCommand.Parameters.AddWithValue("strDescription", _documents.strDescription);
                        }

                        if (_documents.strExtension != null)
                        {
                            oCommand.Parameters.AddWithValue("strExtension", _documents.strExtension);
                        }

                        if (_documents.varFile != null)
                        {
                            oCommand.Parameters.AddWithValue("varFile", _documents.varFile);
                        }

                        if (_documents.dteModified.HasValue)
                        {
                            oCommand.Parameters.AddWithValue("dteModified", _documents.dteModified);
                        }

                        if (_documents.strType != null)
                        {
                            oCommand.Parameters.AddWithValue("strType", _documents.strType);
                        }

                        if (_documents.intSize.HasValue)
                        {
                            oCommand.Parameters.AddWithValue("intSize", _documents.intSize);
                        }

                        if (_documents.strUserName != null)
                        {
                            oCommand.Parameters.AddWithValue("strUserName", _documents.strUserName);
                        }

                        if (_documents.bitEnc.HasValue)
                        {
                            oCommand.Parameters.AddWithValue("bitEnc", _documents.bitEnc);
                        }

                        if (_documents.intAttachOn.HasValue)
                        {
                            oCommand.Parameters.AddWithValue("intAttachOn", _documents.intAttachOn);
                        }

                        // The reader is closed before the list is returned; the command and
                        // connection are disposed by their using blocks.
                        SqlDataReader oReader = oCommand.ExecuteReader();
                        List<Palladium.DAL.Document> doc = new List<Palladium.DAL.Document>();
                        while (oReader.Read())
                        {
                            Palladium.DAL.Document documents = new Palladium.DAL.Document();
                            // A null ID, size or attach value becomes 0 instead of null, e.g. a
                            // row with no intSize gives intSize 0.
                            documents.lngDocumentID = General.SafeGetInt64(oReader, oReader.GetOrdinal("lngDocumentID")) == null ? 0 : General.SafeGetInt64(oReader, oReader.GetOrdinal("lngDocumentID"));
                            documents.strDocumentNumber = General.SafeGetString(oReader, oReader.GetOrdinal("strDocumentNumber"));
                            documents.strFileName = General.SafeGetString(oReader, oReader.GetOrdinal("strFileName"));
                            documents.strDescription = General.SafeGetString(oReader, oReader.GetOrdinal("strDescription"));
                            documents.strExtension = General.SafeGetString(oReader, oReader.GetOrdinal("strExtension"));
                            // varFile, dteModified and bitEnc are read directly rather than
                            // through the General helpers, so each row must hold non-null values
                            // for them.
                            documents.varFile = (byte[])oReader.GetValue(oReader.GetOrdinal("varFile"));
                            oReader.GetDateTime(oReader.GetOrdinal("dteModified"));
                            documents.dteModified = oReader.GetDateTime(oReader.GetOrdinal("dteModified"));
                            documents.strType = General.SafeGetString(oReader, oReader.GetOrdinal("strType"));
                            documents.intSize = General.SafeGetInt64(oReader, oReader.GetOrdinal("intSize")) == null ? 0 : General.SafeGetInt64(oReader, oReader.GetOrdinal("intSize"));
                            documents.strUserName = General.SafeGetString(oReader, oReader.GetOrdinal("strUserName"));
                            documents.bitEnc = oReader.GetBoolean(oReader.GetOrdinal("bitEnc"));
                            documents.intAttachOn = General.SafeGetInt32(oReader, oReader.GetOrdinal("intAttachOn")) == null ? 0 : General.SafeGetInt32(oReader, oReader.GetOrdinal("intAttachOn"));
                            doc.Add(documents);
                        }

                        oReader.Close();
                        oReader = null;
                        return (doc);
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw (ex);
            }
        }
        /// <summary>
        /// Reads one document by ID. When no row matches, it returns a new, empty Document rather
        /// than null, so callers can tell a miss only by its unset fields.
        /// </summary>
        public Palladium.DAL.Document Documents_Select(long lngDocumentID)
        {
            try
            {
                using (SqlConnection oConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand oCommand = new SqlCommand("prDocuments_Select", oConnection))
                    {
                        oCommand.CommandType = CommandType.StoredProcedure;
                    oCommand.Parameters.AddWithValue("lngDocumentID", lngDocumentID);
                    SqlDataReader oReader = oCommand.ExecuteReader();
                    Palladium.DAL.Document documents = new Palladium.DAL.Document();
                    if (oReader.Read())
                    {
                        // Uses the same column mapping and null handling as Documents_Search.
                        documents.lngDocumentID = General.SafeGetInt64(oReader, oReader.GetOrdinal("lngDocumentID")) == null ? 0 : General.SafeGetInt64(oReader, oReader.GetOrdinal("lngDocumentID"));
                        documents.strDocumentNumber = General.SafeGetString(oReader, oReader.GetOrdinal("strDocumentNumber"));
                        documents.strFileName = General.SafeGetString(oReader, oReader.GetOrdinal("strFileName"));
                        documents.strDescription = General.SafeGetString(oReader, oReader.GetOrdinal("strDescription"));
                        documents.strExtension = General.SafeGetString(oReader, oReader.GetOrdinal("strExtension"));
                        documents.varFile = (byte[])oReader.GetValue(oReader.GetOrdinal("varFile"));
                        oReader.GetDateTime(oReader.GetOrdinal("dteModified"));
                        documents.dteModified = oReader.GetDateTime(oReader.GetOrdinal("dteModified"));
                        documents.strType = General.SafeGetString(oReader, oReader.GetOrdinal("strType"));
                        documents.intSize = General.SafeGetInt64(oReader, oReader.GetOrdinal("intSize")) == null ? 0 : General.SafeGetInt64(oReader, oReader.GetOrdinal("intSize"));
                        documents.strUserName = General.SafeGetString(oReader, oReader.GetOrdinal("strUserName"));
                        documents.bitEnc = oReader.GetBoolean(oReader.GetOrdinal("bitEnc"));
                        documents.intAttachOn = General.SafeGetInt32(oReader, oReader.GetOrdinal("intAttachOn")) == null ? 0 : General.SafeGetInt32(oReader, oReader.GetOrdinal("intAttachOn"));
                    }

                    return (documents);
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw (ex);
            }
        }
        /// <summary>
        /// Reads every row that prDocuments_SelectAll returns, sending no parameters, with the same
        /// column mapping and null handling as Documents_Search.
        /// </summary>
        public List<Palladium.DAL.Document> Documents_SelectAll()
        {
            try
            {
                using (SqlConnection oConnection = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand oCommand = new SqlCommand("prDocuments_SelectAll", oConnection))
                    {
                        oCommand.CommandType = CommandType.StoredProcedure;
                    SqlDataReader oReader = oCommand.ExecuteReader();
                    List<Palladium.DAL.Document> doc = new List<Palladium.DAL.Document>();
                    while (oReader.Read())
                    {
                        Palladium.DAL.Document documents = new Palladium.DAL.Document();
                        documents.lngDocumentID = General.SafeGetInt64(oReader, oReader.GetOrdinal("lngDocumentID")) == null ? 0 : General.SafeGetInt64(oReader, oReader.GetOrdinal("lngDocumentID"));
                        documents.strDocumentNumber = General.SafeGetString(oReader, oReader.GetOrdinal("strDocumentNumber"));
                        documents.strFileName = General.SafeGetString(oReader, oReader.GetOrdinal("strFileName"));
                        documents.strDescription = General.SafeGetString(oReader, oReader.GetOrdinal("strDescription"));
                        documents.strExtension = General.SafeGetString(oReader, oReader.GetOrdinal("strExtension"));
                        documents.varFile = (byte[])oReader.GetValue(oReader.GetOrdinal("varFile"));
                        oReader.GetDateTime(oReader.GetOrdinal("dteModified"));
                        documents.dteModified = oReader.GetDateTime(oReader.GetOrdinal("dteModified"));
                        documents.strType = General.SafeGetString(oReader, oReader.GetOrdinal("strType"));
                        documents.intSize = General.SafeGetInt64(oReader, oReader.GetOrdinal("intSize")) == null ? 0 : General.SafeGetInt64(oReader, oReader.GetOrdinal("intSize"));
                        documents.strUserName = General.SafeGetString(oReader, oReader.GetOrdinal("strUserName"));
                        documents.bitEnc = oReader.GetBoolean(oReader.GetOrdinal("bitEnc"));
                        documents.intAttachOn = General.SafeGetInt32(oReader, oReader.GetOrdinal("intAttachOn")) == null ? 0 : General.SafeGetInt32(oReader, oReader.GetOrdinal("intAttachOn"));
                        doc.Add(documents);
                    }

                    oReader.Close();
                    oReader = null;
                    return(doc);
                    }
                }
            }
            catch (Exception ex)
            {
                General.CloseConnection();
                throw (ex);
            }
        }
        #endregion

        private void UserControl_DragEnter(object sender, DragEventArgs e)
        {
        }

        private void ScrollViewer_Drop(object sender, DragEventArgs e)
        {
            
        }

        private void Container_Drop(object sender, DragEventArgs e)
        {
            
        }

        private void UserControl_MouseDown(object sender, MouseButtonEventArgs e)
        {
            if (Keyboard.IsKeyDown(Key.LeftShift) || Keyboard.IsKeyDown(Key.RightShift))
            {

            }
            if (Keyboard.IsKeyDown(Key.LeftAlt) || Keyboard.IsKeyDown(Key.RightAlt))
            {
            }
        }
        private void UserControl_PreviewDrop(object sender, DragEventArgs e)
        {
            
        }

    }

   

}
