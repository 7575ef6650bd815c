/*
 * A data-contract record for a stored file or attachment. It holds the file bytes, name,
 * extension, size, owner and posting flags. It can also act as a group that carries a count and a
 * child list of other Documents. The three constructors fill nothing, just the number and
 * description, or the grouping fields; everything else is set through properties. Only
 * documentCount and listDocument raise PropertyChanged, so bound views do not refresh when any
 * other property changes.
 */
namespace Palladium.DAL
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;


    [DataContract]
    public class Document : System.ComponentModel.INotifyPropertyChanged
    {
        /// <summary>
        /// These four fields back properties that have no DataMember, so the DataContract
        /// serializer neither writes nor reads them. Because it also skips constructors, a
        /// deserialized Document has a count of 0, a null list, a null delivery advice and IsEnable
        /// false.
        /// </summary>
        private int _documentCount;
        private List<Document> _listDocument;
        private string _deliveryAdvice;
        private bool _isEnable;
        public Document() { }

        public Document(string documentNumber, string description)
        {
            strDocumentNumber = documentNumber;
            strDescription = description;
        }
        /// <summary>
        /// custName goes into strDescription, the same slot the two-argument constructor fills from
        /// description.
        /// </summary>
        public Document(string documentNumber, string custName, List<Document> listDocuments,
                       int documentCount, string custDesc, DateTime journalDate, string deliveryAdvice = "", bool IsEnabled = true)
        {
            strDocumentNumber = documentNumber;
            strDescription = custName;
            // Going through the properties raises PropertyChanged here, but no handler can be
            // attached during construction, so nothing receives these events.
            listDocument = listDocuments;
            this.documentCount = documentCount;
            strDeliveryAdvice = deliveryAdvice;
            // IsEnabled defaults to true, so a Document built here is enabled, while one from the
            // parameterless constructor starts with IsEnable false.
            _isEnable = IsEnabled;
            strCustDesc = custDesc;
            dteJournalDate = journalDate;
        }
        [DataMember(IsRequired = false)]
        public Nullable<long> lngDocumentID { get; set; }

        [DataMember(IsRequired = false)]
        public string strDocumentNumber { get; set; }

        [DataMember(IsRequired = false)]
        public string strFileName { get; set; }

        [DataMember(IsRequired = false)]
        public string strDescription { get; set; }

        [DataMember(IsRequired = false)]
        public string strCustDesc { get; set; }

        /// <summary>
        /// Non-nullable, so a payload without this member leaves it at DateTime.MinValue rather
        /// than null.
        /// </summary>
        [DataMember(IsRequired = false)]
        public DateTime dteJournalDate { get; set; }

        [DataMember(IsRequired = false)]
        public string strExtension { get; set; }

        [DataMember(IsRequired = false)]
        public byte[] varFile { get; set; }

        [DataMember(IsRequired = false)]
        public Nullable<DateTime> dteModified { get; set; }

        [DataMember(IsRequired = false)]
        public string strType { get; set; }

        [DataMember(IsRequired = false)]
        public Nullable<long> intSize { get; set; }

        [DataMember(IsRequired = false)]
        public string strUserName { get; set; }

        [DataMember(IsRequired = false)]
        public Nullable<bool> bitEnc { get; set; }

        [DataMember(IsRequired = false)]
        public Nullable<int> intAttachOn { get; set; }

        [DataMember(IsRequired = false)]
        public Nullable<bool> bitItemLine { get; set; }

        [DataMember(IsRequired = false)]
        public Nullable<int> intLineNo { get; set; }

        /// <summary>
        /// Unlike the other flags this is a plain bool, so a missing value reads as false, not
        /// null.
        /// </summary>
        [DataMember(IsRequired = false)]
        public bool bitPosted { get; set; }

        public int documentCount
        {
            get
            {
                return _documentCount;
            }
            set
            {
                _documentCount = value;
                OnPropertyChanged("documentCount");
            }
        }

        public List<Document> listDocument
        {
            get
            {
                return _listDocument;
            }
            set
            {
                _listDocument = value;
                OnPropertyChanged("listDocument");
            }
        }

        public string strDeliveryAdvice
        {
            get
            {
                return _deliveryAdvice;
            }
            set
            {
                _deliveryAdvice = value;
            }
        }

        public bool IsEnable
        {
            get { return _isEnable; }
            set { _isEnable = value; }
        }

        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;

        protected virtual void OnPropertyChanged(string propertyName)
        {
            // Copying the delegate first means a handler removed on another thread between the
            // null check and the call cannot cause a null dereference.
            System.ComponentModel.PropertyChangedEventHandler handler = PropertyChanged;
            if (handler != null)
            {
                handler(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }
}
