namespace Unique.SwitchAPI.Avaya.models {
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public partial class SiteDataType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private arrayType[] buildingField;
        
        private arrayType[] floorField;
        
        private arrayType[] set_ColorField;
        
        [System.Xml.Serialization.XmlElementAttribute("Building", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public arrayType[] Building {
            get {
                return this.buildingField;
            }
            set {
                this.buildingField = value;
                this.RaisePropertyChanged("Building");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Floor", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public arrayType[] Floor {
            get {
                return this.floorField;
            }
            set {
                this.floorField = value;
                this.RaisePropertyChanged("Floor");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Set_Color", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public arrayType[] Set_Color {
            get {
                return this.set_ColorField;
            }
            set {
                this.set_ColorField = value;
                this.RaisePropertyChanged("Set_Color");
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
