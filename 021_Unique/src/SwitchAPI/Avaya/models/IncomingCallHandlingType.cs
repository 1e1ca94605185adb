namespace Unique.SwitchAPI.Avaya.models {
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public class IncomingCallHandlingType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string group_NumberField;
        
        private string trunk_Group_TypeField;
        
        private arrayType[] service_FeatureField;
        
        private arrayType[] called_LengthField;
        
        private arrayType[] called_NumberField;
        
        private arrayType[] delField;
        
        private arrayType[] insertField;
        
        private arrayType[] per_Call_CPN_BNField;
        
        private arrayType[] night_ServField;
        
        private arrayType[] service_Feature_1Field;
        
        private arrayType[] called_Length_1Field;
        
        private arrayType[] called_Number_1Field;
        
        private arrayType[] del_1Field;
        
        private arrayType[] insert_1Field;
        
        private arrayType[] per_Call_CPN_BN_1Field;
        
        private arrayType[] night_Serv_1Field;
        
        private arrayType[] serviceFeature2Field;
        
        private arrayType[] called_Length_2Field;
        
        private arrayType[] called_Number_2Field;
        
        private arrayType[] del_2Field;
        
        private arrayType[] insert_2Field;
        
        private arrayType[] per_Call_CPN_BN_2Field;
        
        private arrayType[] night_Serv_2Field;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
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
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string Trunk_Group_Type {
            get {
                return this.trunk_Group_TypeField;
            }
            set {
                this.trunk_Group_TypeField = value;
                this.RaisePropertyChanged("Trunk_Group_Type");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Service_Feature", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public arrayType[] Service_Feature {
            get {
                return this.service_FeatureField;
            }
            set {
                this.service_FeatureField = value;
                this.RaisePropertyChanged("Service_Feature");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Called_Length", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public arrayType[] Called_Length {
            get {
                return this.called_LengthField;
            }
            set {
                this.called_LengthField = value;
                this.RaisePropertyChanged("Called_Length");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Called_Number", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public arrayType[] Called_Number {
            get {
                return this.called_NumberField;
            }
            set {
                this.called_NumberField = value;
                this.RaisePropertyChanged("Called_Number");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Del", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public arrayType[] Del {
            get {
                return this.delField;
            }
            set {
                this.delField = value;
                this.RaisePropertyChanged("Del");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Insert", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
        public arrayType[] Insert {
            get {
                return this.insertField;
            }
            set {
                this.insertField = value;
                this.RaisePropertyChanged("Insert");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Per_Call_CPN_BN", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
        public arrayType[] Per_Call_CPN_BN {
            get {
                return this.per_Call_CPN_BNField;
            }
            set {
                this.per_Call_CPN_BNField = value;
                this.RaisePropertyChanged("Per_Call_CPN_BN");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Night_Serv", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
        public arrayType[] Night_Serv {
            get {
                return this.night_ServField;
            }
            set {
                this.night_ServField = value;
                this.RaisePropertyChanged("Night_Serv");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Service_Feature_1", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=9)]
        public arrayType[] Service_Feature_1 {
            get {
                return this.service_Feature_1Field;
            }
            set {
                this.service_Feature_1Field = value;
                this.RaisePropertyChanged("Service_Feature_1");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Called_Length_1", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=10)]
        public arrayType[] Called_Length_1 {
            get {
                return this.called_Length_1Field;
            }
            set {
                this.called_Length_1Field = value;
                this.RaisePropertyChanged("Called_Length_1");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Called_Number_1", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=11)]
        public arrayType[] Called_Number_1 {
            get {
                return this.called_Number_1Field;
            }
            set {
                this.called_Number_1Field = value;
                this.RaisePropertyChanged("Called_Number_1");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Del_1", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=12)]
        public arrayType[] Del_1 {
            get {
                return this.del_1Field;
            }
            set {
                this.del_1Field = value;
                this.RaisePropertyChanged("Del_1");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Insert_1", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=13)]
        public arrayType[] Insert_1 {
            get {
                return this.insert_1Field;
            }
            set {
                this.insert_1Field = value;
                this.RaisePropertyChanged("Insert_1");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Per_Call_CPN_BN_1", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=14)]
        public arrayType[] Per_Call_CPN_BN_1 {
            get {
                return this.per_Call_CPN_BN_1Field;
            }
            set {
                this.per_Call_CPN_BN_1Field = value;
                this.RaisePropertyChanged("Per_Call_CPN_BN_1");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Night_Serv_1", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=15)]
        public arrayType[] Night_Serv_1 {
            get {
                return this.night_Serv_1Field;
            }
            set {
                this.night_Serv_1Field = value;
                this.RaisePropertyChanged("Night_Serv_1");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("ServiceFeature2", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=16)]
        public arrayType[] ServiceFeature2 {
            get {
                return this.serviceFeature2Field;
            }
            set {
                this.serviceFeature2Field = value;
                this.RaisePropertyChanged("ServiceFeature2");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Called_Length_2", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=17)]
        public arrayType[] Called_Length_2 {
            get {
                return this.called_Length_2Field;
            }
            set {
                this.called_Length_2Field = value;
                this.RaisePropertyChanged("Called_Length_2");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Called_Number_2", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=18)]
        public arrayType[] Called_Number_2 {
            get {
                return this.called_Number_2Field;
            }
            set {
                this.called_Number_2Field = value;
                this.RaisePropertyChanged("Called_Number_2");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Del_2", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=19)]
        public arrayType[] Del_2 {
            get {
                return this.del_2Field;
            }
            set {
                this.del_2Field = value;
                this.RaisePropertyChanged("Del_2");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Insert_2", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=20)]
        public arrayType[] Insert_2 {
            get {
                return this.insert_2Field;
            }
            set {
                this.insert_2Field = value;
                this.RaisePropertyChanged("Insert_2");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Per_Call_CPN_BN_2", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=21)]
        public arrayType[] Per_Call_CPN_BN_2 {
            get {
                return this.per_Call_CPN_BN_2Field;
            }
            set {
                this.per_Call_CPN_BN_2Field = value;
                this.RaisePropertyChanged("Per_Call_CPN_BN_2");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Night_Serv_2", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=22)]
        public arrayType[] Night_Serv_2 {
            get {
                return this.night_Serv_2Field;
            }
            set {
                this.night_Serv_2Field = value;
                this.RaisePropertyChanged("Night_Serv_2");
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
