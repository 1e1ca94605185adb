namespace Unique.SwitchAPI.Avaya.models {
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public partial class SoftwareVersionType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string versionField;
        
        private string version_On_DiskField;
        
        private string translation_DateField;
        
        private string translation_Date_On_DiskField;
        
        private string disk_Second_CopyField;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string Version {
            get {
                return this.versionField;
            }
            set {
                this.versionField = value;
                this.RaisePropertyChanged("Version");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string Version_On_Disk {
            get {
                return this.version_On_DiskField;
            }
            set {
                this.version_On_DiskField = value;
                this.RaisePropertyChanged("Version_On_Disk");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public string Translation_Date {
            get {
                return this.translation_DateField;
            }
            set {
                this.translation_DateField = value;
                this.RaisePropertyChanged("Translation_Date");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public string Translation_Date_On_Disk {
            get {
                return this.translation_Date_On_DiskField;
            }
            set {
                this.translation_Date_On_DiskField = value;
                this.RaisePropertyChanged("Translation_Date_On_Disk");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public string Disk_Second_Copy {
            get {
                return this.disk_Second_CopyField;
            }
            set {
                this.disk_Second_CopyField = value;
                this.RaisePropertyChanged("Disk_Second_Copy");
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
