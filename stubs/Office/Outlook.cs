// Stand-in for Microsoft Outlook automation (Microsoft.Office.Interop.Outlook): an "Outlook" without COM
// whose one mail store (Inbox, Outbox, Sent Items, Drafts, Deleted Items, Contacts) lives in memory for the
// process. Items made with CreateItem keep what the program sets; Send files a mail in Sent Items, Save in
// Drafts. Written from the callers in this repository.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;

namespace Microsoft.Office.Interop.Outlook
{
    public enum OlItemType { olMailItem = 0, olAppointmentItem = 1, olContactItem = 2, olTaskItem = 3 }
    public enum OlImportance { olImportanceLow = 0, olImportanceNormal = 1, olImportanceHigh = 2 }
    public enum OlBodyFormat { olFormatUnspecified = 0, olFormatPlain = 1, olFormatHTML = 2, olFormatRichText = 3 }
    public enum OlDefaultFolders { olFolderDeletedItems = 3, olFolderOutbox = 4, olFolderSentMail = 5, olFolderInbox = 6, olFolderContacts = 10, olFolderDrafts = 16 }

    [ProgId("Outlook.Application")]
    public class Application
    {
        /// <summary>
        /// Every Application shares this one NameSpace, so all its folders and items live in memory
        /// and are gone when the process ends, unlike Outlook, whose folders persist in the
        /// profile's mail store.
        /// </summary>
        private static readonly NameSpace Mapi = new NameSpace();

        public NameSpace Session => Mapi;
        public NameSpace GetNamespace(string Type) => Mapi;

        public object CreateItem(OlItemType ItemType)
        {
            switch (ItemType)
            {
                case OlItemType.olMailItem: return new MailItem(Mapi);
                case OlItemType.olContactItem: return new ContactItem(Mapi);
                // Only mail and contact items can be made here; appointments and tasks throw,
                // though Outlook creates them.
                default: throw new COMException("Items of type " + ItemType + " are not kept by this Outlook.");
            }
        }

        public void Quit() { }
    }

    [ProgId("Outlook.Application")]
    public class ApplicationClass : Application { }

    public interface _NameSpace
    {
        void Logon(object Profile = null, object Password = null, object ShowDialog = null, object NewSession = null);
        MAPIFolder GetDefaultFolder(OlDefaultFolders FolderType);
        object GetItemFromID(string EntryIDItem, object EntryIDStore = null);
    }

    public class NameSpace : _NameSpace
    {
        private readonly MAPIFolder _store = new MAPIFolder("Outlook", null);
        private readonly Dictionary<OlDefaultFolders, MAPIFolder> _defaults = new Dictionary<OlDefaultFolders, MAPIFolder>();
        private int _nextId;

        internal NameSpace()
        {
            Folders = new Folders(new List<MAPIFolder> { _store });
            foreach (var f in new[] { (OlDefaultFolders.olFolderInbox, "Inbox"), (OlDefaultFolders.olFolderOutbox, "Outbox"),
                (OlDefaultFolders.olFolderSentMail, "Sent Items"), (OlDefaultFolders.olFolderDrafts, "Drafts"),
                (OlDefaultFolders.olFolderDeletedItems, "Deleted Items"), (OlDefaultFolders.olFolderContacts, "Contacts") })
                _defaults[f.Item1] = _store.AddFolder(f.Item2);
        }

        public NameSpace Session => this;
        public Folders Folders { get; }
        public Store DefaultStore { get; } = new Store();

        /// <summary>
        /// Nothing happens on Logon in this stub; the profile, password and dialog arguments are
        /// ignored.
        /// </summary>
        public void Logon(object Profile = null, object Password = null, object ShowDialog = null, object NewSession = null) { }

        public MAPIFolder GetDefaultFolder(OlDefaultFolders FolderType) => _defaults[FolderType];

        public object GetItemFromID(string EntryIDItem, object EntryIDStore = null) =>
            _store.AllItems().FirstOrDefault(i => i.EntryID == EntryIDItem) ?? throw new COMException("The item " + EntryIDItem + " could not be found.");

        internal string NewId() => (++_nextId).ToString("X8");
        internal MAPIFolder Folder(OlDefaultFolders f) => _defaults[f];
    }

    public class Store
    {
        /// <summary>
        /// Always false here, whereas Outlook reports whether the store supports instant search.
        /// </summary>
        public bool IsInstantSearchEnabled => false;
    }

    public class Folders : IEnumerable
    {
        private readonly List<MAPIFolder> _items;
        internal Folders(List<MAPIFolder> items) { _items = items; }
        public int Count => _items.Count;
        public MAPIFolder this[object index] => index is string n ? _items.First(f => f.Name == n) : _items[Convert.ToInt32(index) - 1];
        public MAPIFolder GetFirst() => _items.FirstOrDefault();
        public MAPIFolder GetLast() => _items.LastOrDefault();
        public IEnumerator GetEnumerator() => _items.GetEnumerator();
    }

    public class MAPIFolder
    {
        private readonly List<MAPIFolder> _subFolders = new List<MAPIFolder>();

        internal MAPIFolder(string name, MAPIFolder parent)
        {
            Name = name;
            Folders = new Folders(_subFolders);
            Items = new Items(this);
        }

        public string Name { get; set; }
        public Folders Folders { get; }
        public Items Items { get; }

        internal MAPIFolder AddFolder(string name)
        {
            var f = new MAPIFolder(name, this);
            _subFolders.Add(f);
            return f;
        }

        internal IEnumerable<OutlookItem> AllItems() => Items.List.Concat(_subFolders.SelectMany(f => f.AllItems()));

        /// <summary>The items whose subject matches a DASL filter on urn:schemas:httpmail:subject (like / ci_phrasematch).</summary>
        public Table GetTable(object Filter = null, object TableContents = null)
        {
            IEnumerable<OutlookItem> rows = Items.List;
            var f = Convert.ToString(Filter);
            // Only a subject filter written in this form narrows the rows. Any other filter is
            // ignored and every item of this folder comes back, whereas Outlook applies the whole
            // restriction.
            var m = Regex.Match(f ?? "", @"subject""?\s+(like|ci_phrasematch|=)\s+'([^']*)'", RegexOptions.IgnoreCase);
            if (m.Success)
            {
                var text = m.Groups[2].Value.Trim('%');
                rows = rows.Where(i => (i.Subject ?? "").IndexOf(text, StringComparison.OrdinalIgnoreCase) >= 0);
            }
            return new Table(rows.ToList());
        }
    }

    public class Items : IEnumerable
    {
        private readonly MAPIFolder _folder;
        internal readonly List<OutlookItem> List = new List<OutlookItem>();
        private int _cursor;

        internal Items(MAPIFolder folder) { _folder = folder; }

        public int Count => List.Count;
        public object this[object index] => List[Convert.ToInt32(index) - 1];
        public object GetFirst() { _cursor = 0; return GetNext(); }
        public object GetNext() => _cursor < List.Count ? List[_cursor++] : null;
        public IEnumerator GetEnumerator() => List.GetEnumerator();
    }

    public class Table
    {
        private readonly List<OutlookItem> _rows;
        private int _next;
        internal Table(List<OutlookItem> rows) { _rows = rows; }
        public bool EndOfTable => _next >= _rows.Count;
        public Row GetNextRow() => EndOfTable ? null : new Row(_rows[_next++]);
    }

    /// <summary>One row of a Table: row("EntryID"), row("Subject") …</summary>
    public class Row
    {
        private readonly OutlookItem _item;
        internal Row(OutlookItem item) { _item = item; }
        public dynamic this[object index]
        {
            get
            {
                // Only the EntryID and Subject columns are answered; any other column gives null.
                switch (Convert.ToString(index).ToLowerInvariant())
                {
                    case "entryid": return _item.EntryID;
                    case "subject": return _item.Subject;
                    default: return null;
                }
            }
        }
    }

    public class Search
    {
        public object Tag { get; set; }
        public Results Results { get; } = new Results();
    }

    public class Results : IEnumerable
    {
        internal readonly List<object> List = new List<object>();
        public int Count => List.Count;
        public IEnumerator GetEnumerator() => List.GetEnumerator();
    }

    public abstract class OutlookItem
    {
        protected readonly NameSpace Ns;
        internal MAPIFolder Folder;
        protected OutlookItem(NameSpace ns) { Ns = ns; EntryID = ns.NewId(); }
        public string EntryID { get; }
        public string Subject { get; set; }

        internal void FileIn(MAPIFolder folder)
        {
            Folder?.Items.List.Remove(this);
            Folder = folder;
            folder.Items.List.Add(this);
        }
    }

    public class Attachments : IEnumerable
    {
        private readonly List<Attachment> _items = new List<Attachment>();
        public int Count => _items.Count;
        public Attachment this[object index] => _items[Convert.ToInt32(index) - 1];

        public Attachment Add(object Source, object Type = null, object Position = null, object DisplayName = null)
        {
            var path = Convert.ToString(Source);
            if (!System.IO.File.Exists(path)) throw new COMException("Cannot find this file. Verify the path and file name are correct: " + path);
            var a = new Attachment(path, DisplayName as string ?? System.IO.Path.GetFileName(path));
            _items.Add(a);
            return a;
        }

        public IEnumerator GetEnumerator() => _items.GetEnumerator();
    }

    public class Attachment
    {
        internal Attachment(string path, string name) { PathName = path; FileName = name; DisplayName = name; }
        public string PathName { get; }
        public string FileName { get; }
        public string DisplayName { get; set; }
        /// <summary>
        /// The copy is made from the file's original path, so it fails once that file is moved or
        /// deleted; Outlook keeps the attachment's content in the item.
        /// </summary>
        public void SaveAsFile(string Path) => System.IO.File.Copy(PathName, Path, true);
    }

    public class MailItem : OutlookItem
    {
        internal MailItem(NameSpace ns) : base(ns) { }

        public string To { get; set; }
        public string CC { get; set; }
        public string BCC { get; set; }
        public string Body { get; set; }
        public string HTMLBody { get; set; }
        public OlBodyFormat BodyFormat { get; set; } = OlBodyFormat.olFormatHTML;
        public OlImportance Importance { get; set; } = OlImportance.olImportanceNormal;
        public bool ReadReceiptRequested { get; set; }
        public string SenderName { get; set; } = Environment.UserName;
        public DateTime ReceivedTime { get; internal set; }
        public bool Sent { get; private set; }
        public Attachments Attachments { get; } = new Attachments();

        /// <summary>Outlook's message window is not here: the mail waits in Drafts for the user.</summary>
        public void Display(object Modal = null) => FileIn(Ns.Folder(OlDefaultFolders.olFolderDrafts));

        public void Save() => FileIn(Ns.Folder(OlDefaultFolders.olFolderDrafts));

        public void Send()
        {
            // Nothing is transmitted. A mail with at least one recipient goes straight to Sent
            // Items, whereas Outlook queues it in the Outbox and sends it through the account.
            if (string.IsNullOrWhiteSpace(To) && string.IsNullOrWhiteSpace(CC) && string.IsNullOrWhiteSpace(BCC))
                throw new COMException("Outlook does not recognize one or more names.");
            Sent = true;
            ReceivedTime = DateTime.Now;
            FileIn(Ns.Folder(OlDefaultFolders.olFolderSentMail));
        }
    }

    public class ContactItem : OutlookItem
    {
        internal ContactItem(NameSpace ns) : base(ns) { }

        public string FullName { get; set; }
        public string CompanyName { get; set; }
        public string Email1Address { get; set; }
        public string MobileTelephoneNumber { get; set; }

        public void Save() => FileIn(Ns.Folder(OlDefaultFolders.olFolderContacts));
    }
}
