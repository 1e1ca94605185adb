namespace Unique.SwitchAPI.Avaya.models {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public partial class RemoteAccessType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string remote_Access_ExtensionField;
        
        private string barrier_Code_LengthField;
        
        private string authorization_Code_RequiredField;
        
        private string remote_Access_Dial_ToneField;
        
        private string permanently_DisableField;
        
        private arrayType[] barrier_CodeField;
        
        private arrayType[] cORField;
        
        private arrayType[] tnField;
        
        private arrayType[] cOSField;
        
        private arrayType[] expiration_Date_MonthField;
        
        private arrayType[] expiration_Date_DayField;
        
        private arrayType[] expiration_Date_YearField;
        
        private arrayType[] no_Of_CallsField;
        
        private arrayType[] calls_UsedField;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string Remote_Access_Extension {
            get {
                return this.remote_Access_ExtensionField;
            }
            set {
                this.remote_Access_ExtensionField = value;
                this.RaisePropertyChanged("Remote_Access_Extension");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string Barrier_Code_Length {
            get {
                return this.barrier_Code_LengthField;
            }
            set {
                this.barrier_Code_LengthField = value;
                this.RaisePropertyChanged("Barrier_Code_Length");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public string Authorization_Code_Required {
            get {
                return this.authorization_Code_RequiredField;
            }
            set {
                this.authorization_Code_RequiredField = value;
                this.RaisePropertyChanged("Authorization_Code_Required");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public string Remote_Access_Dial_Tone {
            get {
                return this.remote_Access_Dial_ToneField;
            }
            set {
                this.remote_Access_Dial_ToneField = value;
                this.RaisePropertyChanged("Remote_Access_Dial_Tone");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public string Permanently_Disable {
            get {
                return this.permanently_DisableField;
            }
            set {
                this.permanently_DisableField = value;
                this.RaisePropertyChanged("Permanently_Disable");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Barrier_Code", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public arrayType[] Barrier_Code {
            get {
                return this.barrier_CodeField;
            }
            set {
                this.barrier_CodeField = value;
                this.RaisePropertyChanged("Barrier_Code");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("COR", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
        public arrayType[] COR {
            get {
                return this.cORField;
            }
            set {
                this.cORField = value;
                this.RaisePropertyChanged("COR");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("TN", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
        public arrayType[] TN {
            get {
                return this.tnField;
            }
            set {
                this.tnField = value;
                this.RaisePropertyChanged("TN");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("COS", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
        public arrayType[] COS {
            get {
                return this.cOSField;
            }
            set {
                this.cOSField = value;
                this.RaisePropertyChanged("COS");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Expiration_Date_Month", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=9)]
        public arrayType[] Expiration_Date_Month {
            get {
                return this.expiration_Date_MonthField;
            }
            set {
                this.expiration_Date_MonthField = value;
                this.RaisePropertyChanged("Expiration_Date_Month");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Expiration_Date_Day", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=10)]
        public arrayType[] Expiration_Date_Day {
            get {
                return this.expiration_Date_DayField;
            }
            set {
                this.expiration_Date_DayField = value;
                this.RaisePropertyChanged("Expiration_Date_Day");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Expiration_Date_Year", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=11)]
        public arrayType[] Expiration_Date_Year {
            get {
                return this.expiration_Date_YearField;
            }
            set {
                this.expiration_Date_YearField = value;
                this.RaisePropertyChanged("Expiration_Date_Year");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("No_Of_Calls", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=12)]
        public arrayType[] No_Of_Calls {
            get {
                return this.no_Of_CallsField;
            }
            set {
                this.no_Of_CallsField = value;
                this.RaisePropertyChanged("No_Of_Calls");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Calls_Used", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=13)]
        public arrayType[] Calls_Used {
            get {
                return this.calls_UsedField;
            }
            set {
                this.calls_UsedField = value;
                this.RaisePropertyChanged("Calls_Used");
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
