namespace Palladium.ViewModels.PalladiumWebV10Registration {
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://registration-service.example/")]
    public class clUpdate : object, System.ComponentModel.INotifyPropertyChanged {
        
        private bool updateAvailableField;
        
        private int majorField;
        
        private int minorField;
        
        private int buildField;
        
        private int dBVersionField;
        
        private string buildStringField;
        
        private System.DateTime datePublishedField;
        
        private bool canAutoUpdateField;
        
        private string fileLocationField;
        
        private string notesField;
        
        private byte[] versionHistoryField;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=0)]
        public bool UpdateAvailable {
            get {
                return this.updateAvailableField;
            }
            set {
                this.updateAvailableField = value;
                this.RaisePropertyChanged("UpdateAvailable");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=1)]
        public int Major {
            get {
                return this.majorField;
            }
            set {
                this.majorField = value;
                this.RaisePropertyChanged("Major");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=2)]
        public int Minor {
            get {
                return this.minorField;
            }
            set {
                this.minorField = value;
                this.RaisePropertyChanged("Minor");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=3)]
        public int Build {
            get {
                return this.buildField;
            }
            set {
                this.buildField = value;
                this.RaisePropertyChanged("Build");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=4)]
        public int DBVersion {
            get {
                return this.dBVersionField;
            }
            set {
                this.dBVersionField = value;
                this.RaisePropertyChanged("DBVersion");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=5)]
        public string BuildString {
            get {
                return this.buildStringField;
            }
            set {
                this.buildStringField = value;
                this.RaisePropertyChanged("BuildString");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=6)]
        public System.DateTime DatePublished {
            get {
                return this.datePublishedField;
            }
            set {
                this.datePublishedField = value;
                this.RaisePropertyChanged("DatePublished");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=7)]
        public bool CanAutoUpdate {
            get {
                return this.canAutoUpdateField;
            }
            set {
                this.canAutoUpdateField = value;
                this.RaisePropertyChanged("CanAutoUpdate");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=8)]
        public string FileLocation {
            get {
                return this.fileLocationField;
            }
            set {
                this.fileLocationField = value;
                this.RaisePropertyChanged("FileLocation");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order=9)]
        public string Notes {
            get {
                return this.notesField;
            }
            set {
                this.notesField = value;
                this.RaisePropertyChanged("Notes");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary", Order=10)]
        public byte[] VersionHistory {
            get {
                return this.versionHistoryField;
            }
            set {
                this.versionHistoryField = value;
                this.RaisePropertyChanged("VersionHistory");
            }
        }

        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;

        protected void RaisePropertyChanged(string propertyName) {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }
}
