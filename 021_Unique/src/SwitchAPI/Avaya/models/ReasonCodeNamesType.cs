namespace Unique.SwitchAPI.Avaya.models {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public partial class ReasonCodeNamesType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string default_Aux_Work_Reason_CodeField;
        
        private string default_Logout_Reason_CodeField;
        
        private arrayType[] aux_Work_Reason_CodeField;
        
        private arrayType[] logout_Reason_CodeField;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string Default_Aux_Work_Reason_Code {
            get {
                return this.default_Aux_Work_Reason_CodeField;
            }
            set {
                this.default_Aux_Work_Reason_CodeField = value;
                this.RaisePropertyChanged("Default_Aux_Work_Reason_Code");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string Default_Logout_Reason_Code {
            get {
                return this.default_Logout_Reason_CodeField;
            }
            set {
                this.default_Logout_Reason_CodeField = value;
                this.RaisePropertyChanged("Default_Logout_Reason_Code");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Aux_Work_Reason_Code", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public arrayType[] Aux_Work_Reason_Code {
            get {
                return this.aux_Work_Reason_CodeField;
            }
            set {
                this.aux_Work_Reason_CodeField = value;
                this.RaisePropertyChanged("Aux_Work_Reason_Code");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Logout_Reason_Code", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public arrayType[] Logout_Reason_Code {
            get {
                return this.logout_Reason_CodeField;
            }
            set {
                this.logout_Reason_CodeField = value;
                this.RaisePropertyChanged("Logout_Reason_Code");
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
