/*
 * Holds a set of customer option values as XML-serializable text: Authorization_Codes,
 * Media_Encryption_Over_IP, Personal_Station_Access, Terminal_Trans_Init and
 * Maximum_Concurrently_Registered_IP_Stations. They are written in that order as unqualified
 * elements. Each setter stores the string and raises PropertyChanged with the property's name.
 * There are no arrays or nested types here.
 */
#pragma warning disable 1591

namespace Unique.SwitchAPI.Avaya.models {
    
    
    /// <remarks/>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [global::System.SerializableAttribute()]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    [global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public class CustomerOptionsType : object, System.ComponentModel.INotifyPropertyChanged {
        
        /// <summary>
        /// Every option is held as a string, including the maximum station count. A value such as
        /// "100" is not parsed or bounded here, and any text read from XML is kept as is.
        /// </summary>
        private string authorization_CodesField;
        
        private string media_Encryption_Over_IPField;
        
        private string personal_Station_AccessField;
        
        private string terminal_Trans_InitField;
        
        private string maximum_Concurrently_Registered_IP_StationsField;
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string Authorization_Codes {
            get {
                return this.authorization_CodesField;
            }
            set {
                // No comparison with the stored value is made, so assigning the same text again
                // still notifies listeners.
                this.authorization_CodesField = value;
                this.RaisePropertyChanged("Authorization_Codes");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string Media_Encryption_Over_IP {
            get {
                return this.media_Encryption_Over_IPField;
            }
            set {
                this.media_Encryption_Over_IPField = value;
                this.RaisePropertyChanged("Media_Encryption_Over_IP");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public string Personal_Station_Access {
            get {
                return this.personal_Station_AccessField;
            }
            set {
                this.personal_Station_AccessField = value;
                this.RaisePropertyChanged("Personal_Station_Access");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public string Terminal_Trans_Init {
            get {
                return this.terminal_Trans_InitField;
            }
            set {
                this.terminal_Trans_InitField = value;
                this.RaisePropertyChanged("Terminal_Trans_Init");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public string Maximum_Concurrently_Registered_IP_Stations {
            get {
                return this.maximum_Concurrently_Registered_IP_StationsField;
            }
            set {
                // Setting this to null removes the element from serialized output, since a null
                // string element is not written. After a read, a null means the element was
                // absent.
                this.maximum_Concurrently_Registered_IP_StationsField = value;
                this.RaisePropertyChanged("Maximum_Concurrently_Registered_IP_Stations");
            }
        }
        
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        
        /// <summary>
        /// The handler is copied to a local before the null check, so a subscriber removed between
        /// the check and the call cannot cause a null invocation.
        /// </summary>
        protected void RaisePropertyChanged(string propertyName) {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null)) {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }
}

#pragma warning restore 1591
