namespace Unique.SwitchAPI.Avaya.models {
    using System.Xml.Serialization;
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public class AARAnalysisType : object, System.ComponentModel.INotifyPropertyChanged {
        private string dialed_StringField;
        private string total_minField;
        private string total_maxField;
        private string route_PatternField;
        private string call_TypeField;
        private string node_NumberField;
        private string aNI_ReqdField;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string Dialed_String {
            get {
                return this.dialed_StringField;
            }
            set {
                this.dialed_StringField = value;
                this.RaisePropertyChanged("Dialed_String");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string Total_min {
            get {
                return this.total_minField;
            }
            set {
                this.total_minField = value;
                this.RaisePropertyChanged("Total_min");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public string Total_max {
            get {
                return this.total_maxField;
            }
            set {
                this.total_maxField = value;
                this.RaisePropertyChanged("Total_max");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public string Route_Pattern {
            get {
                return this.route_PatternField;
            }
            set {
                this.route_PatternField = value;
                this.RaisePropertyChanged("Route_Pattern");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public string Call_Type {
            get {
                return this.call_TypeField;
            }
            set {
                this.call_TypeField = value;
                this.RaisePropertyChanged("Call_Type");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public string Node_Number {
            get {
                return this.node_NumberField;
            }
            set {
                this.node_NumberField = value;
                this.RaisePropertyChanged("Node_Number");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
        public string ANI_Reqd {
            get {
                return this.aNI_ReqdField;
            }
            set {
                this.aNI_ReqdField = value;
                this.RaisePropertyChanged("ANI_Reqd");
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
