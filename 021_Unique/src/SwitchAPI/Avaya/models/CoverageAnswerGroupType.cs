/*
 * Holds one coverage answer group record for XML serialization: Group_Number and Group_Name are
 * single text elements, and Extension and Name are repeated elements, all written in the sequence
 * their Order values give. Each setter stores the value and then calls RaisePropertyChanged with
 * its own property name. A PropertyChanged listener therefore hears of every assignment, including
 * one that leaves the value unchanged.
 */
#pragma warning disable 1591

namespace Unique.SwitchAPI.Avaya.models {
    
    
    /// <remarks/>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [global::System.SerializableAttribute()]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    [global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public class CoverageAnswerGroupType : object, System.ComponentModel.INotifyPropertyChanged {
        
        /// <summary>
        /// The backing fields keep exactly what was last assigned or read from XML, with no
        /// parsing, trimming or checks. A null means the element was absent from the input or the
        /// property was never set.
        /// </summary>
        private string group_NumberField;
        
        private string group_NameField;
        
        private arrayType[] extensionField;
        
        private arrayType[] nameField;
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string Group_Number {
            get {
                return this.group_NumberField;
            }
            set {
                this.group_NumberField = value;
                this.RaisePropertyChanged("Group_Number");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string Group_Name {
            get {
                return this.group_NameField;
            }
            set {
                this.group_NameField = value;
                this.RaisePropertyChanged("Group_Name");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute("Extension", Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public arrayType[] Extension {
            get {
                return this.extensionField;
            }
            // The XmlElement attribute sits on an array, so each entry is written as its own
            // Extension element with no wrapping element, and a null array writes none. The array
            // is stored by reference, so changing its entries in place raises no event.
            set {
                this.extensionField = value;
                this.RaisePropertyChanged("Extension");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute("Name", Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public arrayType[] Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
                this.RaisePropertyChanged("Name");
            }
        }
        
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        
        /// <summary>
        /// The handler is copied to a local before the null check, so a last subscriber that
        /// removes itself between the check and the call cannot cause a null invocation. The name
        /// passed must match the property name exactly, or listeners filtering by name will miss
        /// it.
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
