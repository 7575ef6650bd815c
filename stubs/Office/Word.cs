// Stand-in for Microsoft Word automation (Microsoft.Office.Interop.Word): a "Word" without COM that keeps
// the documents it opens. Save writes the document's bytes back to its file; Word's own password
// protection (WritePassword) needs Word, so a document with one is refused on Save.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Word
{
    [ProgId("Word.Application")]
    public class Application
    {
        public Documents Documents { get; } = new Documents();
        public bool Visible { get; set; }
        public void Quit(object SaveChanges = null) { foreach (Document d in Documents) d.Close(SaveChanges); }
    }

    [ProgId("Word.Application")]
    public class ApplicationClass : Application { }

    public class Documents : IEnumerable
    {
        private readonly List<Document> _items = new List<Document>();
        public int Count => _items.Count;

        public Document Open(object FileName, object ConfirmConversions = null, object ReadOnly = null, object AddToRecentFiles = null,
            object PasswordDocument = null, object PasswordTemplate = null, object Revert = null, object WritePasswordDocument = null)
        {
            var path = Convert.ToString(FileName);
            if (!File.Exists(path)) throw new COMException("Sorry, we couldn't find your file. " + path);
            // ReadOnly and the password arguments are ignored here, unlike Word.
            var d = new Document(path, File.ReadAllBytes(path));
            _items.Add(d);
            return d;
        }

        public IEnumerator GetEnumerator() => _items.ToArray().GetEnumerator();
    }

    public class Document
    {
        private readonly byte[] _content;
        internal Document(string path, byte[] content) { FullName = path; _content = content; }

        public string FullName { get; }
        public string WritePassword { get; set; }

        public void Save()
        {
            if (!string.IsNullOrEmpty(WritePassword))
                throw new COMException("Protecting a document with a password needs Microsoft Word, which is not installed.");
            // Writes back the bytes read at Open, not any edited document.
            File.WriteAllBytes(FullName, _content);
        }

        public void Close(object SaveChanges = null) { if (SaveChanges is bool b && b) Save(); }
    }
}
