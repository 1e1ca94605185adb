namespace Unique.SwitchAPI.Avaya.models {
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public class CTILinkType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string cTI_LinkField;
        
        private string extensionField;
        
        private string portField;
        
        private string typeField;
        
        private string nameField;
        
        private string cORField;
        
        private string event_MinimizationField;
        
        private string restrictedNumSpecialCharField;
        
        private string brdgAppDisconnectEventField;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string CTI_Link {
            get {
                return this.cTI_LinkField;
            }
            set {
                this.cTI_LinkField = value;
                this.RaisePropertyChanged("CTI_Link");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string Extension {
            get {
                return this.extensionField;
            }
            set {
                this.extensionField = value;
                this.RaisePropertyChanged("Extension");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public string Port {
            get {
                return this.portField;
            }
            set {
                this.portField = value;
                this.RaisePropertyChanged("Port");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public string Type {
            get {
                return this.typeField;
            }
            set {
                this.typeField = value;
                this.RaisePropertyChanged("Type");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
                this.RaisePropertyChanged("Name");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public string COR {
            get {
                return this.cORField;
            }
            set {
                this.cORField = value;
                this.RaisePropertyChanged("COR");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
        public string Event_Minimization {
            get {
                return this.event_MinimizationField;
            }
            set {
                this.event_MinimizationField = value;
                this.RaisePropertyChanged("Event_Minimization");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
        public string RestrictedNumSpecialChar {
            get {
                return this.restrictedNumSpecialCharField;
            }
            set {
                this.restrictedNumSpecialCharField = value;
                this.RaisePropertyChanged("RestrictedNumSpecialChar");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
        public string BrdgAppDisconnectEvent {
            get {
                return this.brdgAppDisconnectEventField;
            }
            set {
                this.brdgAppDisconnectEventField = value;
                this.RaisePropertyChanged("BrdgAppDisconnectEvent");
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
