/*
 * Shows a transaction's attached files as a row of icons, loads them from a [Documents] table
 * through stored procedures, and writes them back. The data constructors call RefreshForm, which
 * fetches matching records, copies each file's bytes into a Palladium folder under the user's
 * application data and adds one FileIcon per record. Dropped files and dragged virtual attachments
 * enter the same way, through AddFile. Children and the Container panel hold the same icons and
 * are changed together, and Remove acts only on SelectedItem. Nothing reaches the database until
 * Save, which deletes each record the same search returns, inserts one record per icon and then
 * removes the cached copies.
 */
using Palladium.Controls.Properties;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.IO;
using System.Linq;
using System.Runtime.Serialization;
using System.Text;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;


namespace Palladium.Controls
{
    /// <summary>
    /// Interaction logic for FileIcons.xaml
    /// </summary>
    public partial class FileIcons : System.Windows.Controls.UserControl
    {
        private List<FileIcon> _selectedItems = new List<FileIcon>();

        /// <summary>
        /// Holds the same FileIcon objects, in the same order, as Container.Children. AddFile and
        /// Remove update both, and Save and DeleteFromFolder walk this list, so an icon placed in
        /// the panel by other means is neither saved nor cleaned up.
        /// </summary>
        private List<FileIcon> _children = new List<FileIcon>();

        /// <summary>
        /// Passed to General.OpenConnection by every SQL method. It stays empty when the
        /// parameterless constructor is used, and that constructor also loads nothing.
        /// </summary>
        private string _connectionString = string.Empty;
        private string _userName = string.Empty;

        /// <summary>
        /// Used as strDocumentNumber both to search and, for icons without a DA- number, to save.
        /// Changing it after construction does not reload the icons.
        /// </summary>
        public string TransactionID { get; set; }
        /// <summary>
        /// IsItemLine and LineNo are sent with every search and save, so records are scoped to one
        /// transaction line as well as to the transaction. The shorter constructor leaves them
        /// false and 0.
        /// </summary>
        public bool IsItemLine { get; set; }
        public int LineNo { get; set; }
        /// <summary>
        /// Copied into each record's bitPosted on Save. It is always sent, so false is stored when
        /// it was never set.
        /// </summary>
        public bool bitPosted { get; set; } 

        /// <summary>
        /// Nothing in this class assigns it. Remove and Delete act on whichever single icon it
        /// holds.
        /// </summary>
        public FileIcon SelectedItem { get; set; }
        public List<FileIcon> SelectedItems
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

        public List<FileIcon> Children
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
        /// Bubbling event raised by _icon_SelectedItemChanged whenever a contained FileIcon reports
        /// a selection change, so a parent handles this control's event rather than one per icon.
        /// </summary>
        public static readonly RoutedEvent SelectionChangedEvent = EventManager.RegisterRoutedEvent("SelectionChangedEvent", RoutingStrategy.Bubble, typeof(RoutedEventHandler), typeof(FileIcons));

        public event RoutedEventHandler SelectionChanged
        {
            add { AddHandler(SelectionChangedEvent, value); }
            remove { RemoveHandler(SelectionChangedEvent, value); }
        }

        /// <summary>
        /// Record type used to filter the search and stamped on each saved record. An empty string
        /// is still sent as a filter; only null is left out by Documents_Search.
        /// </summary>
        public string Type { get; set; }

        /// <summary>
        /// Builds the panel only: no connection string is set and nothing is loaded.
        /// </summary>
        public FileIcons()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Loads the icons straight away through RefreshForm, so the connection string and
        /// transaction ID must already be valid. IsItemLine and LineNo stay false and 0 for that
        /// search.
        /// </summary>
        public FileIcons(string ConnectionString, string TransactionID, string UserName, string strType = "")
        {
            this.InitializeComponent();
            this.TransactionID = TransactionID;
            this._connectionString = ConnectionString;
            this._userName = UserName;
            this.Type = strType;
            this.RefreshForm(this.Type);
        }

        /// <summary>
        /// Like the shorter constructor, but scopes both the initial search and later saves to one
        /// line. The line fields are assigned before RefreshForm because Documents_Search reads
        /// them.
        /// </summary>
        public FileIcons(string ConnectionString, string TransactionID, string UserName, bool IsItemLine, int LineNo, string strType = "")
        {
            this.InitializeComponent();
            this.TransactionID = TransactionID;
            this.IsItemLine = IsItemLine;
            this.LineNo = LineNo;
            this._connectionString = ConnectionString;
            this._userName = UserName;
            this.Type = strType;
            this.RefreshForm(this.Type);
        }

        /// <summary>
        /// Wraps one DocumentFile in a new FileIcon and appends it to both Children and Container.
        /// The image is the shell icon associated with the file's path. Any failure there, such as
        /// a path that no longer exists, falls back to the Document resource icon.
        /// </summary>
        public void AddFile(DocumentFile File)
        {
            FileIcon _file = new FileIcon();


            Bitmap Bitmap;

            try { Bitmap = System.Drawing.Icon.ExtractAssociatedIcon(File.FullPathWithName).ToBitmap(); }
            catch (Exception) 
            {
                Bitmap = Properties.Resources.Document.ToBitmap();
            }

            _file.imgIcon.Source = Bitmap.ToBitmapImage();
            _file.txtFileName.Text = File.FileName;
            _file.Visibility = Visibility.Visible;
            _file.Parent = this;
            _file.DocumentFile = File;
            // Index is the panel position the icon is about to take: with three icons present, the
            // fourth gets 3.
            _file.Index = Container.Children.Count;

            // Routes FileIcon selection changes that reach this control into its own
            // SelectionChanged event.
            this.AddHandler(FileIcon.SelectionChangedEvent, new System.Windows.RoutedEventHandler(_icon_SelectedItemChanged));
            Children.Add(_file);
            Container.Children.Add(_file);
        }

        /// <summary>
        /// Scales an image to fit inside size while keeping its proportions, applying the smaller
        /// of the width and height ratios to both sides. For a 64x32 image and a 32x32 box the
        /// ratios are 0.5 and 1.0, so 0.5 is used and the result is 32x16. Sides are truncated by
        /// the int cast, so a very thin image can give a side of 0, which the Bitmap constructor
        /// rejects.
        /// </summary>
        private static System.Drawing.Image resizeImage(System.Drawing.Image imgToResize, System.Drawing.Size size)
        {
            int sourceWidth = imgToResize.Width;
            int sourceHeight = imgToResize.Height;

            float nPercent = 0;
            float nPercentW = 0;
            float nPercentH = 0;

            nPercentW = ((float)size.Width / (float)sourceWidth);
            nPercentH = ((float)size.Height / (float)sourceHeight);

            if (nPercentH < nPercentW)
                nPercent = nPercentH;
            else
                nPercent = nPercentW;

            int destWidth = (int)(sourceWidth * nPercent);
            int destHeight = (int)(sourceHeight * nPercent);

            Bitmap b = new Bitmap(destWidth, destHeight);
            // The Graphics object is disposed after drawing; the returned bitmap is left for the
            // caller.
            Graphics g = Graphics.FromImage((System.Drawing.Image)b);
            g.InterpolationMode = InterpolationMode.HighQualityBicubic;

            g.DrawImage(imgToResize, 0, 0, destWidth, destHeight);
            g.Dispose();

            return (System.Drawing.Image)b;
        }

        private void _icon_SelectedItemChanged(object sender, RoutedEventArgs e)
        {
            this.RaiseEvent(new RoutedEventArgs(SelectionChangedEvent));
        }

        /// <summary>
        /// Adds the files in list order, so their Index values follow that order. An empty list
        /// adds nothing.
        /// </summary>
        public void AddFiles(List<DocumentFile> Files)
        {
            foreach (DocumentFile item in Files)
            {
                AddFile(item);
            }
        }

        /// <summary>
        /// Accepts two kinds of drop: ordinary file paths, and virtual files described by
        /// FileGroupDescriptor with their bytes in FileContents. An exception in either branch is
        /// shown in a message box and ends the drop, and files added before it stay added.
        /// </summary>
        private void UserControl_Drop(object sender, DragEventArgs e)
        {
            try
            {
                #region File Drop
                if (e.Data.GetDataPresent(DataFormats.FileDrop, false))
                {
                    // Each dropped path is read in full into varFile at drop time, so Save still
                    // has the bytes if the source file later disappears.
                    string[] files = (string[])e.Data.GetData(System.Windows.DataFormats.FileDrop);

                    foreach (var item in files)
                    {
                        DocumentFile _doc = new DocumentFile();
                        _doc.FullPathWithName = item;

                        var _bytes = System.IO.File.ReadAllBytes(item);
                        _doc.varFile = _bytes;

                        // A file is skipped when a file of the same name already sits in the cache
                        // folder, for example one written by RefreshForm for a stored record. The
                        // user is not told that it was skipped.
                        if (File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\" + _doc.FileName) == false)
                            AddFile(_doc);
                    }



                }
                #endregion File Drop

                #region Outlook Attachment Drag And Drop
                else if (e.Data.GetDataPresent("FileGroupDescriptor"))
                {
                    // read first file group descriptor to retrieve filename and size
                    Stream stream = (Stream)e.Data.GetData("FileGroupDescriptor");

                    if (stream != null)
                    {
                        // The whole descriptor is read into memory so the first file name can be
                        // taken from it.
                        byte[] _bytes = new byte[stream.Length];
                        stream.Read(_bytes, 0, _bytes.Length);

                        StringBuilder _fileName = new StringBuilder("");

                        // Reads one byte per character from a fixed offset up to the first zero
                        // byte, so the name is taken as single-byte text. A descriptor with no
                        // zero byte after that offset runs past the array and ends in the message
                        // box.
                        for (int i = 76; _bytes[i] != 0; i++)
                        {
                            _fileName.Append(Convert.ToChar(_bytes[i]));
                        }

                        stream.Close();

                        // Only the last part of the name is kept and placed in the cache folder,
                        // so the attachment is written there under its own name.
                        string strFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\";
                        string strFullPathWithName = strFolder + Path.GetFileName(_fileName.ToString());

                        // Rejects the name if the resolved file would sit anywhere but directly in
                        // the cache folder. The comparison ignores case and the folder's trailing
                        // backslash.
                        if (!string.Equals(Path.GetDirectoryName(Path.GetFullPath(strFullPathWithName)), Path.GetFullPath(strFolder).TrimEnd('\\'), StringComparison.OrdinalIgnoreCase))
                            throw new InvalidDataException("Invalid attachment file name: " + _fileName);

                        //read file content of first file into memory stream
                        MemoryStream memoryStream = (MemoryStream)e.Data.GetData("FileContents", true);
                        byte[] _data = new byte[memoryStream.Length];
                        // Rewinds before reading so the copy starts at the first byte, wherever
                        // the stream was left.
                        memoryStream.Position = 0;
                        memoryStream.Read(_data, 0, (int)memoryStream.Length);

                        // Must be checked before the write below, because afterwards the file
                        // always exists.
                        bool _alreadyCached = File.Exists(strFullPathWithName);

                        // copy file to destination path
                        FileStream writer = new FileStream(strFullPathWithName, FileMode.Create);
                        // An existing cached file of the same name is overwritten with the
                        // attachment bytes even when no icon is added.
                        writer.Write(_data, 0, _data.Length);
                        writer.Close();

                        DocumentFile _doc = new DocumentFile();
                        _doc.FullPathWithName = strFullPathWithName;

                        // The bytes are read back from the written file rather than taken from
                        // _data, so varFile matches what is on disk.
                        var _bytes1 = System.IO.File.ReadAllBytes(strFullPathWithName);
                        _doc.varFile = _bytes1;

                        // The attachment is added only if no file of the same name was in the
                        // cache folder before it was written.
                        if (_alreadyCached == false)
                            AddFile(_doc);
                    }
                }
                #endregion Outlook Attachment Drag And Drop
            }
            catch (Exception x)
            {
                System.Windows.MessageBox.Show(x.Message, System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
            }

            // Set even after an error, so the drop does not bubble on to parent elements.
            e.Handled = true;
        }

        /// <summary>
        /// The Delete key removes the selected icon from the view only. The stored record goes when
        /// Save rewrites the set.
        /// </summary>
        private void UserControl_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Delete)
            {
                Remove();
            }
        }

        /// <summary>
        /// Public entry to the same removal as the Delete key.
        /// </summary>
        public void Delete()
        {
            Remove();
        }

        /// <summary>
        /// Takes SelectedItem out of both collections so they stay in step. The cached file and the
        /// database record are left as they are.
        /// </summary>
        private void Remove()
        {
            Children.Remove(SelectedItem);
            this.Container.Children.Remove(SelectedItem);
        }

        /// <summary>
        /// Fetches the stored records for TransactionID and the given type, writes each record's
        /// bytes to the cache folder under its file name, and adds an icon pointing at that cached
        /// copy. A cached file that already exists is kept rather than overwritten, so two records
        /// with the same file name share one file on disk. Errors are shown in a message box, and
        /// icons added before the error remain.
        /// </summary>
        private void RefreshForm(string strType = "")
        {
            try
            {
                Document _documents1 = new Document();
                _documents1.strDocumentNumber = TransactionID;
                _documents1.strType = strType;
                var _docs = Documents_Search(_documents1);
                foreach (var item in _docs)
                {
                    // Only the last part of the stored name is used, so a record saved with a full
                    // local path still resolves into the cache folder.
                    string fileName = Path.GetFileName(item.strFileName);
                    string FullPicPathName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\" + fileName;
                    if (File.Exists(FullPicPathName) == false) File.WriteAllBytes(FullPicPathName, item.varFile);
                    DocumentFile _doc = new DocumentFile();
                    _doc.FullPathWithName = FullPicPathName;
                    // Carrying the stored document number lets Save keep a DA- number instead of
                    // replacing it with TransactionID.
                    _doc.strDocumentNumber = item.strDocumentNumber;
                    _doc.varFile = item.varFile;
                    AddFile(_doc);
                }
            }
            catch (Exception x)
            {
                MessageBox.Show(x.Message, System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
            }
        }

        /// <summary>
        /// Replaces the stored set with the current icons: first each record the search returns is
        /// deleted, then one record per icon in Children is inserted. An icon removed from the view
        /// disappears from the database this way, because its record is deleted and never
        /// reinserted. Errors are shown in a message box and end the save.
        /// </summary>
        public void Save()
        {
            try
            {
                Document _documents1 = new Document();
                _documents1.strDocumentNumber = TransactionID;
                _documents1.strType = Type;
                var _docs = Documents_Search(_documents1);
                foreach (var item in _docs)
                {
                    // lngDocumentID always has a value here, because Documents_Search turns a null
                    // ID into 0.
                    long? lngDocumentID = null;
                    lngDocumentID = item.lngDocumentID;
                    if (lngDocumentID.HasValue) Documents_Delete(Convert.ToInt64(lngDocumentID));
                }
                foreach (var item in Children)
                {
                    // Each file is read from its cached or dropped path. If that path no longer
                    // exists, the bytes held in DocumentFile are used instead.
                    var _bytes = System.IO.File.Exists(item.DocumentFile.FullPathWithName) ? System.IO.File.ReadAllBytes(item.DocumentFile.FullPathWithName) : item.DocumentFile.varFile;
                    // The chosen bytes are written back into DocumentFile so the icon holds what
                    // was saved.
                    item.DocumentFile.varFile = _bytes;


                    Document _documents = new Document();


                    #region New object
                    // A document number starting with DA- is kept. Every other item, including a
                    // newly dropped file whose number is null or empty, is saved under
                    // TransactionID.
                    if (item.DocumentFile.strDocumentNumber != null && item.DocumentFile.strDocumentNumber != "" && item.DocumentFile.strDocumentNumber.StartsWith("DA-"))
                    {
                        _documents.strDocumentNumber = item.DocumentFile.strDocumentNumber;
                    }
                    else
                        _documents.strDocumentNumber = TransactionID;

                    // The full path is stored as the file name; RefreshForm later keeps only its
                    // last part.
                    _documents.strFileName = item.DocumentFile.FullPathWithName;
                    _documents.strExtension = item.DocumentFile.FileExtension;
                    _documents.dteModified = System.DateTime.Now;
                    // Size is the byte count actually saved, for example 2048 for a 2048-byte
                    // file, not a value taken from the earlier record.
                    _documents.intSize = _bytes.Length;
                    _documents.bitEnc = false;
                    _documents.strType = Type;

                    _documents.varFile = _bytes;
                    _documents.bitItemLine = IsItemLine;
                    _documents.intLineNo = LineNo;
                    _documents.bitPosted = bitPosted;

                    if (item.DocumentFile.IsSignature)
                    {
                        _documents.IsSignature = true;
                        _documents.SignatureName = item.DocumentFile.SignatureName;
                    }

                    #endregion New object
                    Documents_Save(_documents);

                    // After each save the cached copy with the item's file name is deleted, so the
                    // folder keeps only files that have not been saved yet.
                    if (System.IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\" + System.IO.Path.GetFileName(_documents.strFileName)))
                        System.IO.File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\" + System.IO.Path.GetFileName(item.DocumentFile.FullPathWithName));
                }
            }
            catch (Exception X)
            {
                MessageBox.Show(X.Message, System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation);
            }
        }

        #region SQL Functions

        /// <summary>
        /// Deletes a record from the [Documents] table.
        /// </summary>
        public void Documents_Delete(long lngDocumentID)
        {
            try
            {
                // Each call opens its own connection, which the using blocks dispose. The scalar
                // result is not used.
                using (SqlConnection _conn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand _cmd = new SqlCommand("prDocuments_Delete", _conn))
                    {
                        _cmd.CommandType = CommandType.StoredProcedure;
                        _cmd.Parameters.AddWithValue("lngDocumentID", lngDocumentID);
                        object result = _cmd.ExecuteScalar();
                    }
                }
            }
            catch (Exception X)
            {
                // On any failure General.CloseConnection is called before the exception passes to
                // the caller; from Save it ends in that method's message box.
                General.CloseConnection();
                throw X;
            }
        }

        /// <summary>
        /// Saves or updates records in [Documents] table.
        /// </summary>
        public void Documents_Save(Document _documents)
        {
            try
            {
                using (SqlConnection _conn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand _cmd = new SqlCommand("prDocuments_Save", _conn))
                    {
                        _cmd.CommandType = CommandType.StoredProcedure;

                        // Each optional parameter is added only when set, so the stored procedure
                        // gets just the filled fields and applies its own handling to the rest.
                        // Save leaves lngDocumentID, strDescription, strUserName and intAttachOn
                        // unset.
                        if (_documents.lngDocumentID != null)
                            _cmd.Parameters.AddWithValue("lngDocumentID", _documents.lngDocumentID);

                        if (_documents.strDocumentNumber != null)
                            _cmd.Parameters.AddWithValue("strDocumentNumber", _documents.strDocumentNumber);

                        if (_documents.strFileName != null)
                            _cmd.Parameters.AddWithValue("strFileName", _documents.strFileName);

                        if (_documents.strDescription != null)
                            _cmd.Parameters.AddWithValue("strDescription", _documents.strDescription);

                        if (_documents.strExtension != null)
                            _cmd.Parameters.AddWithValue("strExtension", _documents.strExtension);

                        if (_documents.varFile != null)
                            _cmd.Parameters.AddWithValue("varFile", _documents.varFile);

                        if(_documents.dteModified != null)
                            _cmd.Parameters.AddWithValue("dteModified", _documents.dteModified);

                        if (_documents.strType != null)
                            _cmd.Parameters.AddWithValue("strType", _documents.strType);

                        if (_documents.intSize != null)
                            _cmd.Parameters.AddWithValue("intSize", _documents.intSize);

                        if (_documents.strUserName != null)
                            _cmd.Parameters.AddWithValue("strUserName", _documents.strUserName);

                        if (_documents.bitEnc != null)
                            _cmd.Parameters.AddWithValue("bitEnc", _documents.bitEnc);

                        if (_documents.intAttachOn != null)
                            _cmd.Parameters.AddWithValue("intAttachOn", _documents.intAttachOn);

                        // bitItemLine is always sent, with false when unset.
                        if (_documents.bitItemLine != null)
                            _cmd.Parameters.AddWithValue("bitItemLine", _documents.bitItemLine);
                        else _cmd.Parameters.AddWithValue("bitItemLine", false);

                        if (_documents.intLineNo != null)
                            _cmd.Parameters.AddWithValue("intLineNo", _documents.intLineNo);

                        // bitPosted and IsSignature are plain bools, so they are always sent;
                        // IsSignature goes as 1 or 0.
                        _cmd.Parameters.AddWithValue("bitPosted", _documents.bitPosted);

                        if (_documents.IsSignature)
                        {
                            _cmd.Parameters.AddWithValue("IsSignature", 1);
                        }
                        else
                        {
                            _cmd.Parameters.AddWithValue("IsSignature", 0);
                        }

                        if (_documents.SignatureName != null)
                        {
                            _cmd.Parameters.AddWithValue("SignatureName", _documents.SignatureName);
                        }
                        object result = _cmd.ExecuteScalar();
                    }
                }
            }
            catch (Exception X)
            {
                General.CloseConnection();
                throw X;
            }
        }

        /// <summary>
        /// Searches the [Documents] table.
        /// </summary>
        public List<Document> Documents_Search(Document _documents)
        {
            try
            {
                using (SqlConnection _conn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand _cmd = new SqlCommand("prDocuments_Search", _conn))
                    {
                        _cmd.CommandType = CommandType.StoredProcedure;

                        // Filters are added as in Documents_Save, only for fields that are set.
                        // Save and RefreshForm set only strDocumentNumber and strType.
                        if (_documents.lngDocumentID != null)
                            _cmd.Parameters.AddWithValue("lngDocumentID", _documents.lngDocumentID);

                        if (_documents.strDocumentNumber != null)
                            _cmd.Parameters.AddWithValue("strDocumentNumber", _documents.strDocumentNumber);

                        if (_documents.strFileName != null)
                            _cmd.Parameters.AddWithValue("strFileName", _documents.strFileName);

                        if (_documents.strDescription != null)
                            _cmd.Parameters.AddWithValue("strDescription", _documents.strDescription);

                        if (_documents.strExtension != null)
                            _cmd.Parameters.AddWithValue("strExtension", _documents.strExtension);

                        if (_documents.varFile != null)
                            _cmd.Parameters.AddWithValue("varFile", _documents.varFile);

                        if (_documents.dteModified != null)
                            _cmd.Parameters.AddWithValue("dteModified", _documents.dteModified);

                        if (_documents.strType != null)
                            _cmd.Parameters.AddWithValue("strType", _documents.strType);

                        if (_documents.intSize != null)
                            _cmd.Parameters.AddWithValue("intSize", _documents.intSize);

                        if (_documents.strUserName != null)
                            _cmd.Parameters.AddWithValue("strUserName", _documents.strUserName);

                        if (_documents.bitEnc != null)
                            _cmd.Parameters.AddWithValue("bitEnc", _documents.bitEnc);

                        if (_documents.intAttachOn != null)
                            _cmd.Parameters.AddWithValue("intAttachOn", _documents.intAttachOn);

                        // The line number and item-line flag come from this control, not from the
                        // argument, so every search is scoped to the control's line.
                        _cmd.Parameters.AddWithValue("intLineNo", LineNo);

                        _cmd.Parameters.AddWithValue("bitItemLine", IsItemLine);

                        SqlDataReader reader = _cmd.ExecuteReader();

                        List<Document> _documentsList = new List<Document>();

                        while (reader.Read())
                        {
                            Document _documents1 = new Document();

                            // A null ID or size becomes 0, and a null attach-on or line number
                            // also becomes 0.
                            _documents1.lngDocumentID = General.SafeGetInt64(reader, reader.GetOrdinal("lngDocumentID")) == null ? 0 : General.SafeGetInt64(reader, reader.GetOrdinal("lngDocumentID"));
                            _documents1.strDocumentNumber = General.SafeGetString(reader, reader.GetOrdinal("strDocumentNumber"));
                            _documents1.strFileName = General.SafeGetString(reader, reader.GetOrdinal("strFileName"));
                            _documents1.strDescription = General.SafeGetString(reader, reader.GetOrdinal("strDescription"));
                            _documents1.strExtension = General.SafeGetString(reader, reader.GetOrdinal("strExtension"));
                            // varFile, dteModified, bitEnc, bitItemLine and bitPosted are read
                            // without a null check, so a NULL in any of them throws and the whole
                            // search fails.
                            _documents1.varFile = (byte[])reader.GetValue(reader.GetOrdinal("varFile"));
                            _documents1.dteModified = reader.GetDateTime(reader.GetOrdinal("dteModified"));
                            _documents1.strType = General.SafeGetString(reader, reader.GetOrdinal("strType"));
                            _documents1.intSize = General.SafeGetInt64(reader, reader.GetOrdinal("intSize")) == null ? 0 : General.SafeGetInt64(reader, reader.GetOrdinal("intSize"));
                            _documents1.strUserName = General.SafeGetString(reader, reader.GetOrdinal("strUserName"));
                            _documents1.bitEnc = reader.GetBoolean(reader.GetOrdinal("bitEnc"));
                            _documents1.intAttachOn = General.SafeGetInt32(reader, reader.GetOrdinal("intAttachOn")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intAttachOn"));
                            _documents1.bitItemLine = reader.GetBoolean(reader.GetOrdinal("bitItemLine"));
                            _documents1.intLineNo = General.SafeGetInt32(reader, reader.GetOrdinal("intLineNo")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intLineNo"));
                            _documents1.bitPosted = reader.GetBoolean(reader.GetOrdinal("bitPosted"));

                            _documentsList.Add(_documents1);
                        }

                        // The reader is closed before the using blocks end. An empty result
                        // returns an empty list, not null.
                        reader.Close();
                        reader = null;

                        return _documentsList;
                    }
                }
            }
            catch (Exception X)
            {
                General.CloseConnection();
                throw X;
            }
        }

        /// <summary>
        /// Selects single record from the [Documents] table.
        /// </summary>
        public Document Documents_Select(long lngDocumentID)
        {
            try
            {
                using (SqlConnection _conn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand _cmd = new SqlCommand("prDocuments_Select", _conn))
                    {
                        _cmd.CommandType = CommandType.StoredProcedure;
                        _cmd.Parameters.AddWithValue("lngDocumentID", lngDocumentID);

                        SqlDataReader reader = _cmd.ExecuteReader();

                        // An ID with no matching row gives a Document whose fields are all unset
                        // rather than null, so a miss shows as a null lngDocumentID.
                        Document _documents = new Document();

                        if (reader.Read())
                        {
                            // bitItemLine, intLineNo, bitPosted, IsSignature and SignatureName are
                            // not read here and stay at their defaults.
                            _documents.lngDocumentID = General.SafeGetInt64(reader, reader.GetOrdinal("lngDocumentID")) == null ? 0 : General.SafeGetInt64(reader, reader.GetOrdinal("lngDocumentID"));
                            _documents.strDocumentNumber = General.SafeGetString(reader, reader.GetOrdinal("strDocumentNumber"));
                            _documents.strFileName = General.SafeGetString(reader, reader.GetOrdinal("strFileName"));
                            _documents.strDescription = General.SafeGetString(reader, reader.GetOrdinal("strDescription"));
                            _documents.strExtension = General.SafeGetString(reader, reader.GetOrdinal("strExtension"));
                            _documents.varFile = (byte[])reader.GetValue(reader.GetOrdinal("varFile"));
                            _documents.dteModified = reader.GetDateTime(reader.GetOrdinal("dteModified"));
                            _documents.strType = General.SafeGetString(reader, reader.GetOrdinal("strType"));
                            _documents.intSize = General.SafeGetInt64(reader, reader.GetOrdinal("intSize")) == null ? 0 : General.SafeGetInt64(reader, reader.GetOrdinal("intSize"));
                            _documents.strUserName = General.SafeGetString(reader, reader.GetOrdinal("strUserName"));
                            _documents.bitEnc = reader.GetBoolean(reader.GetOrdinal("bitEnc"));
                            _documents.intAttachOn = General.SafeGetInt32(reader, reader.GetOrdinal("intAttachOn")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intAttachOn"));
                        }

                        return _documents;
                    }
                }
            }
            catch (Exception X)
            {
                General.CloseConnection();
                throw X;
            }
        }

        /// <summary>
        /// This procedure selects all records from the [Documents] table.
        /// </summary>
        public List<Document> Documents_SelectAll()
        {
            try
            {
                using (SqlConnection _conn = General.OpenConnection(_connectionString))
                {
                    using (SqlCommand _cmd = new SqlCommand("prDocuments_SelectAll", _conn))
                    {
                        _cmd.CommandType = CommandType.StoredProcedure;

                        // Returns every record without any filter and, like Documents_Select,
                        // leaves the line, posted and signature fields unset.
                        SqlDataReader reader = _cmd.ExecuteReader();

                        List<Document> _documentsList = new List<Document>();

                        while (reader.Read())
                        {
                            Document _documents = new Document();

                            _documents.lngDocumentID = General.SafeGetInt64(reader, reader.GetOrdinal("lngDocumentID")) == null ? 0 : General.SafeGetInt64(reader, reader.GetOrdinal("lngDocumentID"));
                            _documents.strDocumentNumber = General.SafeGetString(reader, reader.GetOrdinal("strDocumentNumber"));
                            _documents.strFileName = General.SafeGetString(reader, reader.GetOrdinal("strFileName"));
                            _documents.strDescription = General.SafeGetString(reader, reader.GetOrdinal("strDescription"));
                            _documents.strExtension = General.SafeGetString(reader, reader.GetOrdinal("strExtension"));
                            _documents.varFile = (byte[])reader.GetValue(reader.GetOrdinal("varFile"));
                            _documents.dteModified = reader.GetDateTime(reader.GetOrdinal("dteModified"));
                            _documents.strType = General.SafeGetString(reader, reader.GetOrdinal("strType"));
                            _documents.intSize = General.SafeGetInt64(reader, reader.GetOrdinal("intSize")) == null ? 0 : General.SafeGetInt64(reader, reader.GetOrdinal("intSize"));
                            _documents.strUserName = General.SafeGetString(reader, reader.GetOrdinal("strUserName"));
                            _documents.bitEnc = reader.GetBoolean(reader.GetOrdinal("bitEnc"));
                            _documents.intAttachOn = General.SafeGetInt32(reader, reader.GetOrdinal("intAttachOn")) == null ? 0 : General.SafeGetInt32(reader, reader.GetOrdinal("intAttachOn"));

                            _documentsList.Add(_documents);
                        }

                        reader.Close();
                        reader = null;

                        return _documentsList;
                    }
                }
            }
            catch (Exception X)
            {
                General.CloseConnection();
                throw X;
            }
        }



        #endregion SQL Functions

        private void UserControl_DragEnter(object sender, System.Windows.DragEventArgs e)
        {
        }

        private void ScrollViewer_Drop(object sender, System.Windows.DragEventArgs e)
        {

        }

        private void Container_Drop(object sender, System.Windows.DragEventArgs e)
        {

        }

        private void UserControl_MouseDown(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
        }

        private void UserControl_PreviewDrop(object sender, System.Windows.DragEventArgs e)
        {

        }

        /// <summary>
        /// Deletes the cached copy of each icon's file by name, skipping icons without a
        /// DocumentFile. A file that cannot be deleted is passed over so the rest are still
        /// removed. Icons and database records are untouched.
        /// </summary>
        public void DeleteFromFolder()
        {
            foreach (FileIcon item in Children)
            {
                if (item.DocumentFile != null)
                {
                    try
                    {
                        if (File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\" + System.IO.Path.GetFileName(item.DocumentFile.FullPathWithName)) == true)
                            System.IO.File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\\Palladium\\" + System.IO.Path.GetFileName(item.DocumentFile.FullPathWithName));
                    }
                    catch (Exception)
                    {
                    }
                }
            }
        }
    }

    /// <summary>
    /// Carries one [Documents] row between the control and the stored procedures. The nullable
    /// members mark unset fields, which Documents_Save and Documents_Search leave out of the call.
    /// bitPosted and IsSignature cannot be unset and are always sent by Documents_Save.
    /// </summary>
    [DataContract]
    public class Document
    {
        [DataMember(IsRequired = false)]
        public long? lngDocumentID { get; set; }

        [DataMember(IsRequired = false)]
        public string strDocumentNumber { get; set; }

        [DataMember(IsRequired = false)]
        public string strFileName { get; set; }

        [DataMember(IsRequired = false)]
        public string strDescription { get; set; }

        [DataMember(IsRequired = false)]
        public string strExtension { get; set; }

        [DataMember(IsRequired = false)]
        public byte[] varFile { get; set; }

        [DataMember(IsRequired = false)]
        public DateTime? dteModified { get; set; }

        [DataMember(IsRequired = false)]
        public string strType { get; set; }

        [DataMember(IsRequired = false)]
        public long? intSize { get; set; }

        [DataMember(IsRequired = false)]
        public string strUserName { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitEnc { get; set; }

        [DataMember(IsRequired = false)]
        public int? intAttachOn { get; set; }

        [DataMember(IsRequired = false)]
        public bool? bitItemLine { get; set; }

        [DataMember(IsRequired = false)]
        public int? intLineNo { get; set; }
        [DataMember(IsRequired = false)]
        public bool bitPosted { get; set; }
        [DataMember(IsRequired = false)]
        public bool IsSignature { get; set; }
        [DataMember(IsRequired = false)]
        public string SignatureName { get; set; }
    }
}
