namespace Unique.SwitchAPI.Avaya.models {
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public class CabinetType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string numberField;
        
        private string layoutField;
        
        private string roomField;
        
        private string rackField;
        
        private string floorField;
        
        private string buildingField;
        
        private string locationField;
        
        private string iP_Network_RegionField;
        
        private string survivable_Remote_EPNField;
        
        private string typeField;
        
        private string survivable_Remote_Processor_IDField;
        
        private string number_Port_NetworkField;
        
        private string pNC_Duplication_StateField;
        
        private string stateField;
        
        private arrayType[] carrier_IDField;
        
        private arrayType[] carrier_TypeField;
        
        private arrayType[] carrier_Number_TypeField;
        
        private arrayType[] carrier_NumberField;
        
        private arrayType[] carrier_DuplicateField;
        
        private arrayType[] carrier_ID_2Field;
        
        private arrayType[] carrier_Type_2Field;
        
        private arrayType[] carrier_Number_Type_2Field;
        
        private arrayType[] carrier_Number_2Field;
        
        private arrayType[] carrier_ID_3Field;
        
        private arrayType[] carrier_Type_3Field;
        
        private arrayType[] carrier_Number_Type_3Field;
        
        private arrayType[] carrier_Number_3Field;
        
        private arrayType[] carrier_ID_4Field;
        
        private arrayType[] carrier_Type_4Field;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string Number {
            get {
                return this.numberField;
            }
            set {
                this.numberField = value;
                this.RaisePropertyChanged("Number");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string Layout {
            get {
                return this.layoutField;
            }
            set {
                this.layoutField = value;
                this.RaisePropertyChanged("Layout");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public string Room {
            get {
                return this.roomField;
            }
            set {
                this.roomField = value;
                this.RaisePropertyChanged("Room");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public string Rack {
            get {
                return this.rackField;
            }
            set {
                this.rackField = value;
                this.RaisePropertyChanged("Rack");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public string Floor {
            get {
                return this.floorField;
            }
            set {
                this.floorField = value;
                this.RaisePropertyChanged("Floor");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public string Building {
            get {
                return this.buildingField;
            }
            set {
                this.buildingField = value;
                this.RaisePropertyChanged("Building");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
        public string Location {
            get {
                return this.locationField;
            }
            set {
                this.locationField = value;
                this.RaisePropertyChanged("Location");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
        public string IP_Network_Region {
            get {
                return this.iP_Network_RegionField;
            }
            set {
                this.iP_Network_RegionField = value;
                this.RaisePropertyChanged("IP_Network_Region");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
        public string Survivable_Remote_EPN {
            get {
                return this.survivable_Remote_EPNField;
            }
            set {
                this.survivable_Remote_EPNField = value;
                this.RaisePropertyChanged("Survivable_Remote_EPN");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=9)]
        public string Type {
            get {
                return this.typeField;
            }
            set {
                this.typeField = value;
                this.RaisePropertyChanged("Type");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=10)]
        public string Survivable_Remote_Processor_ID {
            get {
                return this.survivable_Remote_Processor_IDField;
            }
            set {
                this.survivable_Remote_Processor_IDField = value;
                this.RaisePropertyChanged("Survivable_Remote_Processor_ID");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=11)]
        public string Number_Port_Network {
            get {
                return this.number_Port_NetworkField;
            }
            set {
                this.number_Port_NetworkField = value;
                this.RaisePropertyChanged("Number_Port_Network");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=12)]
        public string PNC_Duplication_State {
            get {
                return this.pNC_Duplication_StateField;
            }
            set {
                this.pNC_Duplication_StateField = value;
                this.RaisePropertyChanged("PNC_Duplication_State");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=13)]
        public string State {
            get {
                return this.stateField;
            }
            set {
                this.stateField = value;
                this.RaisePropertyChanged("State");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Carrier_ID", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=14)]
        public arrayType[] Carrier_ID {
            get {
                return this.carrier_IDField;
            }
            set {
                this.carrier_IDField = value;
                this.RaisePropertyChanged("Carrier_ID");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Carrier_Type", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=15)]
        public arrayType[] Carrier_Type {
            get {
                return this.carrier_TypeField;
            }
            set {
                this.carrier_TypeField = value;
                this.RaisePropertyChanged("Carrier_Type");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Carrier_Number_Type", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=16)]
        public arrayType[] Carrier_Number_Type {
            get {
                return this.carrier_Number_TypeField;
            }
            set {
                this.carrier_Number_TypeField = value;
                this.RaisePropertyChanged("Carrier_Number_Type");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Carrier_Number", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=17)]
        public arrayType[] Carrier_Number {
            get {
                return this.carrier_NumberField;
            }
            set {
                this.carrier_NumberField = value;
                this.RaisePropertyChanged("Carrier_Number");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Carrier_Duplicate", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=18)]
        public arrayType[] Carrier_Duplicate {
            get {
                return this.carrier_DuplicateField;
            }
            set {
                this.carrier_DuplicateField = value;
                this.RaisePropertyChanged("Carrier_Duplicate");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Carrier_ID_2", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=19)]
        public arrayType[] Carrier_ID_2 {
            get {
                return this.carrier_ID_2Field;
            }
            set {
                this.carrier_ID_2Field = value;
                this.RaisePropertyChanged("Carrier_ID_2");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Carrier_Type_2", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=20)]
        public arrayType[] Carrier_Type_2 {
            get {
                return this.carrier_Type_2Field;
            }
            set {
                this.carrier_Type_2Field = value;
                this.RaisePropertyChanged("Carrier_Type_2");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Carrier_Number_Type_2", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=21)]
        public arrayType[] Carrier_Number_Type_2 {
            get {
                return this.carrier_Number_Type_2Field;
            }
            set {
                this.carrier_Number_Type_2Field = value;
                this.RaisePropertyChanged("Carrier_Number_Type_2");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Carrier_Number_2", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=22)]
        public arrayType[] Carrier_Number_2 {
            get {
                return this.carrier_Number_2Field;
            }
            set {
                this.carrier_Number_2Field = value;
                this.RaisePropertyChanged("Carrier_Number_2");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Carrier_ID_3", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=23)]
        public arrayType[] Carrier_ID_3 {
            get {
                return this.carrier_ID_3Field;
            }
            set {
                this.carrier_ID_3Field = value;
                this.RaisePropertyChanged("Carrier_ID_3");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Carrier_Type_3", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=24)]
        public arrayType[] Carrier_Type_3 {
            get {
                return this.carrier_Type_3Field;
            }
            set {
                this.carrier_Type_3Field = value;
                this.RaisePropertyChanged("Carrier_Type_3");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Carrier_Number_Type_3", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=25)]
        public arrayType[] Carrier_Number_Type_3 {
            get {
                return this.carrier_Number_Type_3Field;
            }
            set {
                this.carrier_Number_Type_3Field = value;
                this.RaisePropertyChanged("Carrier_Number_Type_3");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Carrier_Number_3", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=26)]
        public arrayType[] Carrier_Number_3 {
            get {
                return this.carrier_Number_3Field;
            }
            set {
                this.carrier_Number_3Field = value;
                this.RaisePropertyChanged("Carrier_Number_3");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Carrier_ID_4", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=27)]
        public arrayType[] Carrier_ID_4 {
            get {
                return this.carrier_ID_4Field;
            }
            set {
                this.carrier_ID_4Field = value;
                this.RaisePropertyChanged("Carrier_ID_4");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Carrier_Type_4", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=28)]
        public arrayType[] Carrier_Type_4 {
            get {
                return this.carrier_Type_4Field;
            }
            set {
                this.carrier_Type_4Field = value;
                this.RaisePropertyChanged("Carrier_Type_4");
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
