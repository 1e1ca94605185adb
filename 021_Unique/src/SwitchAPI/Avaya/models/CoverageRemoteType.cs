/*
 * Carries five independent lists of remote digits for XML serialization. Each list is an array
 * written as repeated elements named Remote_Digits and Remote_Digits_1 through Remote_Digits_4, in
 * that order through Order 0 to 4. Each setter replaces the whole array and raises PropertyChanged
 * with the property's name, which is the only state change the class makes.
 */
#pragma warning disable 1591

namespace Unique.SwitchAPI.Avaya.models {
    
    
    /// <remarks/>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [global::System.SerializableAttribute()]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    [global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public class CoverageRemoteType : object, System.ComponentModel.INotifyPropertyChanged {
        
        /// <summary>
        /// The five arrays are separate fields. Their lengths need not match, and none is filled
        /// from or checked against another.
        /// </summary>
        private arrayType[] remote_DigitsField;
        
        private arrayType[] remote_Digits_1Field;
        
        private arrayType[] remote_Digits_2Field;
        
        private arrayType[] remote_Digits_3Field;
        
        private arrayType[] remote_Digits_4Field;
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute("Remote_Digits", Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public arrayType[] Remote_Digits {
            get {
                return this.remote_DigitsField;
            }
            set {
                // A null array writes no Remote_Digits elements, and an array with three entries
                // writes three sibling elements, because the XmlElement attribute on an array
                // property drops the wrapper element.
                this.remote_DigitsField = value;
                this.RaisePropertyChanged("Remote_Digits");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute("Remote_Digits_1", Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public arrayType[] Remote_Digits_1 {
            get {
                return this.remote_Digits_1Field;
            }
            set {
                this.remote_Digits_1Field = value;
                this.RaisePropertyChanged("Remote_Digits_1");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute("Remote_Digits_2", Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public arrayType[] Remote_Digits_2 {
            get {
                return this.remote_Digits_2Field;
            }
            set {
                this.remote_Digits_2Field = value;
                this.RaisePropertyChanged("Remote_Digits_2");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute("Remote_Digits_3", Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public arrayType[] Remote_Digits_3 {
            get {
                return this.remote_Digits_3Field;
            }
            set {
                this.remote_Digits_3Field = value;
                this.RaisePropertyChanged("Remote_Digits_3");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute("Remote_Digits_4", Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public arrayType[] Remote_Digits_4 {
            get {
                return this.remote_Digits_4Field;
            }
            set {
                // Replacing an entry inside the stored array does not pass through this setter, so
                // it raises no PropertyChanged. Listeners are told only when a new array is
                // assigned.
                this.remote_Digits_4Field = value;
                this.RaisePropertyChanged("Remote_Digits_4");
            }
        }
        
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        
        /// <summary>
        /// The handler is copied to a local before testing, so the invocation cannot hit a delegate
        /// that became null after the check.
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
