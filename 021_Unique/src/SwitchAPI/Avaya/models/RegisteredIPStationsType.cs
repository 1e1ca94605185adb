namespace Unique.SwitchAPI.Avaya.models {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public partial class RegisteredIPStationsType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string station_ExtensionField;
        
        private string set_TypeField;
        
        private string product_IDField;
        
        private string product_RelField;
        
        private string station_IP_AddressField;
        
        private string network_RegionField;
        
        private string gatekeeper_IP_AddressField;
        
        private string tCP_SktField;
        
        private string orig_PortField;
        
        private string shared_1_Station_ExtensionField;
        
        private string shared_1_Set_TypeField;
        
        private string shared_1_Product_IDField;
        
        private string shared_1_Product_RelField;
        
        private string shared_1_Station_IP_AddressField;
        
        private string shared_1_Network_RegionField;
        
        private string shared_1_Gatekeeper_IP_AddressField;
        
        private string shared_1_TCP_SktField;
        
        private string shared_2_Station_ExtensionField;
        
        private string shared_2_Set_TypeField;
        
        private string shared_2_Product_IDField;
        
        private string shared_2_Product_RelField;
        
        private string shared_2_Station_IP_AddressField;
        
        private string shared_2_Network_RegionField;
        
        private string shared_2_Gatekeeper_IP_AddressField;
        
        private string shared_2_TCP_SktField;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string Station_Extension {
            get {
                return this.station_ExtensionField;
            }
            set {
                this.station_ExtensionField = value;
                this.RaisePropertyChanged("Station_Extension");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string Set_Type {
            get {
                return this.set_TypeField;
            }
            set {
                this.set_TypeField = value;
                this.RaisePropertyChanged("Set_Type");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public string Product_ID {
            get {
                return this.product_IDField;
            }
            set {
                this.product_IDField = value;
                this.RaisePropertyChanged("Product_ID");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public string Product_Rel {
            get {
                return this.product_RelField;
            }
            set {
                this.product_RelField = value;
                this.RaisePropertyChanged("Product_Rel");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public string Station_IP_Address {
            get {
                return this.station_IP_AddressField;
            }
            set {
                this.station_IP_AddressField = value;
                this.RaisePropertyChanged("Station_IP_Address");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public string Network_Region {
            get {
                return this.network_RegionField;
            }
            set {
                this.network_RegionField = value;
                this.RaisePropertyChanged("Network_Region");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
        public string Gatekeeper_IP_Address {
            get {
                return this.gatekeeper_IP_AddressField;
            }
            set {
                this.gatekeeper_IP_AddressField = value;
                this.RaisePropertyChanged("Gatekeeper_IP_Address");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
        public string TCP_Skt {
            get {
                return this.tCP_SktField;
            }
            set {
                this.tCP_SktField = value;
                this.RaisePropertyChanged("TCP_Skt");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
        public string Orig_Port {
            get {
                return this.orig_PortField;
            }
            set {
                this.orig_PortField = value;
                this.RaisePropertyChanged("Orig_Port");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=9)]
        public string Shared_1_Station_Extension {
            get {
                return this.shared_1_Station_ExtensionField;
            }
            set {
                this.shared_1_Station_ExtensionField = value;
                this.RaisePropertyChanged("Shared_1_Station_Extension");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=10)]
        public string Shared_1_Set_Type {
            get {
                return this.shared_1_Set_TypeField;
            }
            set {
                this.shared_1_Set_TypeField = value;
                this.RaisePropertyChanged("Shared_1_Set_Type");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=11)]
        public string Shared_1_Product_ID {
            get {
                return this.shared_1_Product_IDField;
            }
            set {
                this.shared_1_Product_IDField = value;
                this.RaisePropertyChanged("Shared_1_Product_ID");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=12)]
        public string Shared_1_Product_Rel {
            get {
                return this.shared_1_Product_RelField;
            }
            set {
                this.shared_1_Product_RelField = value;
                this.RaisePropertyChanged("Shared_1_Product_Rel");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=13)]
        public string Shared_1_Station_IP_Address {
            get {
                return this.shared_1_Station_IP_AddressField;
            }
            set {
                this.shared_1_Station_IP_AddressField = value;
                this.RaisePropertyChanged("Shared_1_Station_IP_Address");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=14)]
        public string Shared_1_Network_Region {
            get {
                return this.shared_1_Network_RegionField;
            }
            set {
                this.shared_1_Network_RegionField = value;
                this.RaisePropertyChanged("Shared_1_Network_Region");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=15)]
        public string Shared_1_Gatekeeper_IP_Address {
            get {
                return this.shared_1_Gatekeeper_IP_AddressField;
            }
            set {
                this.shared_1_Gatekeeper_IP_AddressField = value;
                this.RaisePropertyChanged("Shared_1_Gatekeeper_IP_Address");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=16)]
        public string Shared_1_TCP_Skt {
            get {
                return this.shared_1_TCP_SktField;
            }
            set {
                this.shared_1_TCP_SktField = value;
                this.RaisePropertyChanged("Shared_1_TCP_Skt");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=17)]
        public string Shared_2_Station_Extension {
            get {
                return this.shared_2_Station_ExtensionField;
            }
            set {
                this.shared_2_Station_ExtensionField = value;
                this.RaisePropertyChanged("Shared_2_Station_Extension");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=18)]
        public string Shared_2_Set_Type {
            get {
                return this.shared_2_Set_TypeField;
            }
            set {
                this.shared_2_Set_TypeField = value;
                this.RaisePropertyChanged("Shared_2_Set_Type");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=19)]
        public string Shared_2_Product_ID {
            get {
                return this.shared_2_Product_IDField;
            }
            set {
                this.shared_2_Product_IDField = value;
                this.RaisePropertyChanged("Shared_2_Product_ID");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=20)]
        public string Shared_2_Product_Rel {
            get {
                return this.shared_2_Product_RelField;
            }
            set {
                this.shared_2_Product_RelField = value;
                this.RaisePropertyChanged("Shared_2_Product_Rel");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=21)]
        public string Shared_2_Station_IP_Address {
            get {
                return this.shared_2_Station_IP_AddressField;
            }
            set {
                this.shared_2_Station_IP_AddressField = value;
                this.RaisePropertyChanged("Shared_2_Station_IP_Address");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=22)]
        public string Shared_2_Network_Region {
            get {
                return this.shared_2_Network_RegionField;
            }
            set {
                this.shared_2_Network_RegionField = value;
                this.RaisePropertyChanged("Shared_2_Network_Region");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=23)]
        public string Shared_2_Gatekeeper_IP_Address {
            get {
                return this.shared_2_Gatekeeper_IP_AddressField;
            }
            set {
                this.shared_2_Gatekeeper_IP_AddressField = value;
                this.RaisePropertyChanged("Shared_2_Gatekeeper_IP_Address");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=24)]
        public string Shared_2_TCP_Skt {
            get {
                return this.shared_2_TCP_SktField;
            }
            set {
                this.shared_2_TCP_SktField = value;
                this.RaisePropertyChanged("Shared_2_TCP_Skt");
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
