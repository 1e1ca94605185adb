namespace Unique.SwitchAPI.Avaya.models {
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public class IPStations5Type : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string reset_TypeField;
        
        private string phone_TypeField;
        
        private string reset_Type_OptionField;
        
        private string starting_IP_AddressField;
        
        private string ending_IP_AddressField;
        
        private string iP_Network_Region_NumberField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string Reset_Type {
            get {
                return this.reset_TypeField;
            }
            set {
                this.reset_TypeField = value;
                this.RaisePropertyChanged("Reset_Type");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string Phone_Type {
            get {
                return this.phone_TypeField;
            }
            set {
                this.phone_TypeField = value;
                this.RaisePropertyChanged("Phone_Type");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public string Reset_Type_Option {
            get {
                return this.reset_Type_OptionField;
            }
            set {
                this.reset_Type_OptionField = value;
                this.RaisePropertyChanged("Reset_Type_Option");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public string Starting_IP_Address {
            get {
                return this.starting_IP_AddressField;
            }
            set {
                this.starting_IP_AddressField = value;
                this.RaisePropertyChanged("Starting_IP_Address");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, Order = 4)]
        public string Ending_IP_Address {
            get {
                return this.ending_IP_AddressField;
            }
            set {
                this.ending_IP_AddressField = value;
                this.RaisePropertyChanged("Ending_IP_Address");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public string IP_Network_Region_Number {
            get {
                return this.iP_Network_Region_NumberField;
            }
            set {
                this.iP_Network_Region_NumberField = value;
                this.RaisePropertyChanged("IP_Network_Region_Number");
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
