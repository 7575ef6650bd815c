/*
 * Holds one document's raw bytes, optional size, document number and signature details, plus three
 * path parts that are all derived from one full path. The read-only name, extension and path stay
 * empty until FullPathWithName is assigned.
 */
using Palladium.Controls;
using System;
using System.Runtime.Serialization;

namespace Palladium.Controls
{
    public class DocumentFile
    {
        #region Fields
        private string _fileName = string.Empty;
        private string _fileExtension = string.Empty;
        private string _filePath = string.Empty;
        private string _fullPathWithName = string.Empty;
        #endregion
        #region Property
        public string FileName
        {
            get { return _fileName; }
        }
        public string FileExtension
        {
            get { return _fileExtension; }
        }
        public string FilePath
        {
            get { return _filePath; }
        }

        public string FullPathWithName
        {
            get
            {
                return _fullPathWithName;
            }
            // Setting the path recomputes all three parts. For example, C:\docs\report.pdf gives
            // FileName report, FileExtension .pdf and FilePath C:\docs\report.pdf, because
            // GetFullPath keeps the file name and only resolves a relative path against the
            // current directory.
            set
            {
                _fullPathWithName = value;
                _fileName = System.IO.Path.GetFileNameWithoutExtension(_fullPathWithName);
                _filePath = System.IO.Path.GetFullPath(_fullPathWithName);
                _fileExtension = System.IO.Path.GetExtension(_fullPathWithName);
            }
        }
        public byte[] varFile { get; set; }
        public Nullable<long> intSize { get; set; }

        [DataMember(IsRequired = false)]
        public string strDocumentNumber { get; set; }

        public bool IsSignature { get; set; }
        public string SignatureName { get; set; }
        #endregion
    }
}
