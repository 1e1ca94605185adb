namespace Unique.SwitchAPI.Avaya.models {
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public partial class SignalingGroupType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string group_NumberField;
        
        private string group_TypeField;
        
        private string near_End_Node_NameField;
        
        private string far_End_Node_NameField;
        
        private string far_End_Network_RegionField;
        
        private string far_End_DomainField;
        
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
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string Group_Type {
            get {
                return this.group_TypeField;
            }
            set {
                this.group_TypeField = value;
                this.RaisePropertyChanged("Group_Type");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public string Near_End_Node_Name {
            get {
                return this.near_End_Node_NameField;
            }
            set {
                this.near_End_Node_NameField = value;
                this.RaisePropertyChanged("Near_End_Node_Name");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public string Far_End_Node_Name {
            get {
                return this.far_End_Node_NameField;
            }
            set {
                this.far_End_Node_NameField = value;
                this.RaisePropertyChanged("Far_End_Node_Name");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public string Far_End_Network_Region {
            get {
                return this.far_End_Network_RegionField;
            }
            set {
                this.far_End_Network_RegionField = value;
                this.RaisePropertyChanged("Far_End_Network_Region");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public string Far_End_Domain {
            get {
                return this.far_End_DomainField;
            }
            set {
                this.far_End_DomainField = value;
                this.RaisePropertyChanged("Far_End_Domain");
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
