namespace Unique.SwitchAPI.Avaya.models {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public partial class RoutePatternType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string route_Pattern_NumberField;
        
        private string rout_Pat_NameField;
        
        private string rout_Pat_SCCANField;
        
        private string rout_Secure_SIPField;
        
        private string route_Pattern_StatusField;
        
        private arrayType[] trunk_Group_NumberField;
        
        private arrayType[] facility_Restriction_ListField;
        
        private arrayType[] nPAField;
        
        private arrayType[] prefix_MarkField;
        
        private arrayType[] hop_LimitField;
        
        private arrayType[] toll_ListField;
        
        private arrayType[] deleted_DigitsField;
        
        private arrayType[] inserted_DigitsField;
        
        private arrayType[] bandField;
        
        private arrayType[] dSC_QSIGField;
        
        private arrayType[] iXC_CodeField;
        
        private arrayType[] bCC0Field;
        
        private arrayType[] bCC1Field;
        
        private arrayType[] bCC2Field;
        
        private arrayType[] bCCMField;
        
        private arrayType[] bCC4Field;
        
        private arrayType[] bCCWField;
        
        private arrayType[] tSCField;
        
        private arrayType[] cATSC_RequestField;
        
        private arrayType[] iTCField;
        
        private arrayType[] bCIEField;
        
        private arrayType[] service_FeatureField;
        
        private arrayType[] num_Digits_Sub_AddressField;
        
        private arrayType[] numbering_FormatField;
        
        private arrayType[] look_Ahead_RoutingField;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string Route_Pattern_Number {
            get {
                return this.route_Pattern_NumberField;
            }
            set {
                this.route_Pattern_NumberField = value;
                this.RaisePropertyChanged("Route_Pattern_Number");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string Rout_Pat_Name {
            get {
                return this.rout_Pat_NameField;
            }
            set {
                this.rout_Pat_NameField = value;
                this.RaisePropertyChanged("Rout_Pat_Name");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public string Rout_Pat_SCCAN {
            get {
                return this.rout_Pat_SCCANField;
            }
            set {
                this.rout_Pat_SCCANField = value;
                this.RaisePropertyChanged("Rout_Pat_SCCAN");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public string Rout_Secure_SIP {
            get {
                return this.rout_Secure_SIPField;
            }
            set {
                this.rout_Secure_SIPField = value;
                this.RaisePropertyChanged("Rout_Secure_SIP");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public string Route_Pattern_Status {
            get {
                return this.route_Pattern_StatusField;
            }
            set {
                this.route_Pattern_StatusField = value;
                this.RaisePropertyChanged("Route_Pattern_Status");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Trunk_Group_Number", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public arrayType[] Trunk_Group_Number {
            get {
                return this.trunk_Group_NumberField;
            }
            set {
                this.trunk_Group_NumberField = value;
                this.RaisePropertyChanged("Trunk_Group_Number");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Facility_Restriction_List", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
        public arrayType[] Facility_Restriction_List {
            get {
                return this.facility_Restriction_ListField;
            }
            set {
                this.facility_Restriction_ListField = value;
                this.RaisePropertyChanged("Facility_Restriction_List");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("NPA", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
        public arrayType[] NPA {
            get {
                return this.nPAField;
            }
            set {
                this.nPAField = value;
                this.RaisePropertyChanged("NPA");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Prefix_Mark", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
        public arrayType[] Prefix_Mark {
            get {
                return this.prefix_MarkField;
            }
            set {
                this.prefix_MarkField = value;
                this.RaisePropertyChanged("Prefix_Mark");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Hop_Limit", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=9)]
        public arrayType[] Hop_Limit {
            get {
                return this.hop_LimitField;
            }
            set {
                this.hop_LimitField = value;
                this.RaisePropertyChanged("Hop_Limit");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Toll_List", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=10)]
        public arrayType[] Toll_List {
            get {
                return this.toll_ListField;
            }
            set {
                this.toll_ListField = value;
                this.RaisePropertyChanged("Toll_List");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Deleted_Digits", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=11)]
        public arrayType[] Deleted_Digits {
            get {
                return this.deleted_DigitsField;
            }
            set {
                this.deleted_DigitsField = value;
                this.RaisePropertyChanged("Deleted_Digits");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Inserted_Digits", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=12)]
        public arrayType[] Inserted_Digits {
            get {
                return this.inserted_DigitsField;
            }
            set {
                this.inserted_DigitsField = value;
                this.RaisePropertyChanged("Inserted_Digits");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Band", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=13)]
        public arrayType[] Band {
            get {
                return this.bandField;
            }
            set {
                this.bandField = value;
                this.RaisePropertyChanged("Band");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("DSC_QSIG", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=14)]
        public arrayType[] DSC_QSIG {
            get {
                return this.dSC_QSIGField;
            }
            set {
                this.dSC_QSIGField = value;
                this.RaisePropertyChanged("DSC_QSIG");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("IXC_Code", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=15)]
        public arrayType[] IXC_Code {
            get {
                return this.iXC_CodeField;
            }
            set {
                this.iXC_CodeField = value;
                this.RaisePropertyChanged("IXC_Code");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("BCC0", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=16)]
        public arrayType[] BCC0 {
            get {
                return this.bCC0Field;
            }
            set {
                this.bCC0Field = value;
                this.RaisePropertyChanged("BCC0");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("BCC1", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=17)]
        public arrayType[] BCC1 {
            get {
                return this.bCC1Field;
            }
            set {
                this.bCC1Field = value;
                this.RaisePropertyChanged("BCC1");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("BCC2", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=18)]
        public arrayType[] BCC2 {
            get {
                return this.bCC2Field;
            }
            set {
                this.bCC2Field = value;
                this.RaisePropertyChanged("BCC2");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("BCCM", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=19)]
        public arrayType[] BCCM {
            get {
                return this.bCCMField;
            }
            set {
                this.bCCMField = value;
                this.RaisePropertyChanged("BCCM");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("BCC4", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=20)]
        public arrayType[] BCC4 {
            get {
                return this.bCC4Field;
            }
            set {
                this.bCC4Field = value;
                this.RaisePropertyChanged("BCC4");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("BCCW", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=21)]
        public arrayType[] BCCW {
            get {
                return this.bCCWField;
            }
            set {
                this.bCCWField = value;
                this.RaisePropertyChanged("BCCW");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("TSC", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=22)]
        public arrayType[] TSC {
            get {
                return this.tSCField;
            }
            set {
                this.tSCField = value;
                this.RaisePropertyChanged("TSC");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("CATSC_Request", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=23)]
        public arrayType[] CATSC_Request {
            get {
                return this.cATSC_RequestField;
            }
            set {
                this.cATSC_RequestField = value;
                this.RaisePropertyChanged("CATSC_Request");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("ITC", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=24)]
        public arrayType[] ITC {
            get {
                return this.iTCField;
            }
            set {
                this.iTCField = value;
                this.RaisePropertyChanged("ITC");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("BCIE", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=25)]
        public arrayType[] BCIE {
            get {
                return this.bCIEField;
            }
            set {
                this.bCIEField = value;
                this.RaisePropertyChanged("BCIE");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Service_Feature", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=26)]
        public arrayType[] Service_Feature {
            get {
                return this.service_FeatureField;
            }
            set {
                this.service_FeatureField = value;
                this.RaisePropertyChanged("Service_Feature");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Num_Digits_Sub_Address", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=27)]
        public arrayType[] Num_Digits_Sub_Address {
            get {
                return this.num_Digits_Sub_AddressField;
            }
            set {
                this.num_Digits_Sub_AddressField = value;
                this.RaisePropertyChanged("Num_Digits_Sub_Address");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Numbering_Format", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=28)]
        public arrayType[] Numbering_Format {
            get {
                return this.numbering_FormatField;
            }
            set {
                this.numbering_FormatField = value;
                this.RaisePropertyChanged("Numbering_Format");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Look_Ahead_Routing", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=29)]
        public arrayType[] Look_Ahead_Routing {
            get {
                return this.look_Ahead_RoutingField;
            }
            set {
                this.look_Ahead_RoutingField = value;
                this.RaisePropertyChanged("Look_Ahead_Routing");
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
