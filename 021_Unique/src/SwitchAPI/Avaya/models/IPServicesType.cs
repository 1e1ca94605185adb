namespace Unique.SwitchAPI.Avaya.models {
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public class IPServicesType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private arrayType[] service_TypeField;
        
        private arrayType[] enabledField;
        
        private arrayType[] local_NodeField;
        
        private arrayType[] local_PortField;
        
        private arrayType[] remote_NoteField;
        
        private arrayType[] remote_PortField;
        
        private arrayType[] aE_Services_ServerField;
        
        private arrayType[] aE_Services_PasswordField;
        
        private arrayType[] aE_Services_EnabledField;
        
        private arrayType[] aE_Services_StatusField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Service_Type", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public arrayType[] Service_Type {
            get {
                return this.service_TypeField;
            }
            set {
                this.service_TypeField = value;
                this.RaisePropertyChanged("Service_Type");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Enabled", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public arrayType[] Enabled {
            get {
                return this.enabledField;
            }
            set {
                this.enabledField = value;
                this.RaisePropertyChanged("Enabled");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Local_Node", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public arrayType[] Local_Node {
            get {
                return this.local_NodeField;
            }
            set {
                this.local_NodeField = value;
                this.RaisePropertyChanged("Local_Node");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Local_Port", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public arrayType[] Local_Port {
            get {
                return this.local_PortField;
            }
            set {
                this.local_PortField = value;
                this.RaisePropertyChanged("Local_Port");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Remote_Note", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public arrayType[] Remote_Note {
            get {
                return this.remote_NoteField;
            }
            set {
                this.remote_NoteField = value;
                this.RaisePropertyChanged("Remote_Note");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Remote_Port", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public arrayType[] Remote_Port {
            get {
                return this.remote_PortField;
            }
            set {
                this.remote_PortField = value;
                this.RaisePropertyChanged("Remote_Port");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("AE_Services_Server", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
        public arrayType[] AE_Services_Server {
            get {
                return this.aE_Services_ServerField;
            }
            set {
                this.aE_Services_ServerField = value;
                this.RaisePropertyChanged("AE_Services_Server");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("AE_Services_Password", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
        public arrayType[] AE_Services_Password {
            get {
                return this.aE_Services_PasswordField;
            }
            set {
                this.aE_Services_PasswordField = value;
                this.RaisePropertyChanged("AE_Services_Password");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("AE_Services_Enabled", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
        public arrayType[] AE_Services_Enabled {
            get {
                return this.aE_Services_EnabledField;
            }
            set {
                this.aE_Services_EnabledField = value;
                this.RaisePropertyChanged("AE_Services_Enabled");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("AE_Services_Status", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=9)]
        public arrayType[] AE_Services_Status {
            get {
                return this.aE_Services_StatusField;
            }
            set {
                this.aE_Services_StatusField = value;
                this.RaisePropertyChanged("AE_Services_Status");
            }
        }
        
        /// <remarks/>
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        
        protected void RaisePropertyChanged(string propertyName) {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }
}
