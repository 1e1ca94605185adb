/*
 * Holds one time-of-day coverage table for XML serialization: a single Table_Number string,
 * followed by Hour, Minute and Coverage_Path arrays written as repeated elements in that order
 * (Order 0 to 3). Each setter stores the value and raises PropertyChanged with the property's
 * name.
 */
#pragma warning disable 1591

namespace Unique.SwitchAPI.Avaya.models {
    
    
    /// <remarks/>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [global::System.SerializableAttribute()]
    [global::System.Diagnostics.DebuggerStepThroughAttribute()]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    [global::System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public class CoverageTimeOfDayType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string table_NumberField;
        
        /// <summary>
        /// Hour, Minute and Coverage_Path are three separate arrays with no link in this code.
        /// Nothing checks that they have the same length or that matching indexes belong together.
        /// </summary>
        private arrayType[] hourField;
        
        private arrayType[] minuteField;
        
        private arrayType[] coverage_PathField;
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute(Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string Table_Number {
            get {
                return this.table_NumberField;
            }
            set {
                this.table_NumberField = value;
                this.RaisePropertyChanged("Table_Number");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute("Hour", Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public arrayType[] Hour {
            get {
                return this.hourField;
            }
            set {
                this.hourField = value;
                this.RaisePropertyChanged("Hour");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute("Minute", Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public arrayType[] Minute {
            get {
                return this.minuteField;
            }
            set {
                this.minuteField = value;
                this.RaisePropertyChanged("Minute");
            }
        }
        
        /// <remarks/>
        [global::System.Xml.Serialization.XmlElementAttribute("Coverage_Path", Form=global::System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public arrayType[] Coverage_Path {
            get {
                return this.coverage_PathField;
            }
            set {
                // This Coverage_Path is an array, unlike the single string of the same name in
                // CoveragePathType. Both serialize as Coverage_Path elements, but under different
                // parent types.
                this.coverage_PathField = value;
                this.RaisePropertyChanged("Coverage_Path");
            }
        }
        
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        
        /// <summary>
        /// The local copy keeps the null check and the call on the same delegate. The name argument
        /// must equal the property name for listeners to recognize it.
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
