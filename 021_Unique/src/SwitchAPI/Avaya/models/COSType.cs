namespace Unique.SwitchAPI.Avaya.models {
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public class COSType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string cOS_NameField;
        
        private string cOS_GroupField;
        
        private arrayType[] auto_CallbackField;
        
        private arrayType[] call_Fwd_All_CallsField;
        
        private arrayType[] data_PrivacyField;
        
        private arrayType[] priority_CallingField;
        
        private arrayType[] console_PermissionsField;
        
        private arrayType[] off_hook_AlertField;
        
        private arrayType[] client_RoomField;
        
        private arrayType[] restrict_Call_Fwd_Off_NetField;
        
        private arrayType[] call_Forwarding_Busy_DAField;
        
        private arrayType[] personal_Station_AccessField;
        
        private arrayType[] extended_Forwarding_AllField;
        
        private arrayType[] extended_Forwarding_B_DAField;
        
        private arrayType[] trk_to_Trk_Transfer_OverrideField;
        
        private arrayType[] qSIG_Call_Offer_OriginationsField;
        
        private arrayType[] contact_Closure_ActivationField;
        
        private arrayType[] automatic_ExclusionField;
        
        private arrayType[] vIP_CallerField;
        
        private arrayType[] masking_CPN_Name_OverrideField;
        
        private arrayType[] call_Forwarding_EnhancedField;
        
        private arrayType[] priority_Ip_VideoField;
        
        private arrayType[] ad_hoc_Video_ConferencingField;
        
        private arrayType[] mOC_ControlField;
        
        private arrayType[] match_BCA_Display_To_PrincipalField;
        
        private arrayType[] dCC_Activation_DeactivationField;
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string COS_Name {
            get {
                return this.cOS_NameField;
            }
            set {
                this.cOS_NameField = value;
                this.RaisePropertyChanged("COS_Name");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string COS_Group {
            get {
                return this.cOS_GroupField;
            }
            set {
                this.cOS_GroupField = value;
                this.RaisePropertyChanged("COS_Group");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Auto_Callback", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public arrayType[] Auto_Callback {
            get {
                return this.auto_CallbackField;
            }
            set {
                this.auto_CallbackField = value;
                this.RaisePropertyChanged("Auto_Callback");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Call_Fwd_All_Calls", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public arrayType[] Call_Fwd_All_Calls {
            get {
                return this.call_Fwd_All_CallsField;
            }
            set {
                this.call_Fwd_All_CallsField = value;
                this.RaisePropertyChanged("Call_Fwd_All_Calls");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Data_Privacy", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public arrayType[] Data_Privacy {
            get {
                return this.data_PrivacyField;
            }
            set {
                this.data_PrivacyField = value;
                this.RaisePropertyChanged("Data_Privacy");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Priority_Calling", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public arrayType[] Priority_Calling {
            get {
                return this.priority_CallingField;
            }
            set {
                this.priority_CallingField = value;
                this.RaisePropertyChanged("Priority_Calling");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Console_Permissions", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
        public arrayType[] Console_Permissions {
            get {
                return this.console_PermissionsField;
            }
            set {
                this.console_PermissionsField = value;
                this.RaisePropertyChanged("Console_Permissions");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Off_hook_Alert", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
        public arrayType[] Off_hook_Alert {
            get {
                return this.off_hook_AlertField;
            }
            set {
                this.off_hook_AlertField = value;
                this.RaisePropertyChanged("Off_hook_Alert");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Client_Room", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
        public arrayType[] Client_Room {
            get {
                return this.client_RoomField;
            }
            set {
                this.client_RoomField = value;
                this.RaisePropertyChanged("Client_Room");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Restrict_Call_Fwd_Off_Net", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=9)]
        public arrayType[] Restrict_Call_Fwd_Off_Net {
            get {
                return this.restrict_Call_Fwd_Off_NetField;
            }
            set {
                this.restrict_Call_Fwd_Off_NetField = value;
                this.RaisePropertyChanged("Restrict_Call_Fwd_Off_Net");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Call_Forwarding_Busy_DA", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=10)]
        public arrayType[] Call_Forwarding_Busy_DA {
            get {
                return this.call_Forwarding_Busy_DAField;
            }
            set {
                this.call_Forwarding_Busy_DAField = value;
                this.RaisePropertyChanged("Call_Forwarding_Busy_DA");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Personal_Station_Access", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=11)]
        public arrayType[] Personal_Station_Access {
            get {
                return this.personal_Station_AccessField;
            }
            set {
                this.personal_Station_AccessField = value;
                this.RaisePropertyChanged("Personal_Station_Access");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Extended_Forwarding_All", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=12)]
        public arrayType[] Extended_Forwarding_All {
            get {
                return this.extended_Forwarding_AllField;
            }
            set {
                this.extended_Forwarding_AllField = value;
                this.RaisePropertyChanged("Extended_Forwarding_All");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Extended_Forwarding_B_DA", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=13)]
        public arrayType[] Extended_Forwarding_B_DA {
            get {
                return this.extended_Forwarding_B_DAField;
            }
            set {
                this.extended_Forwarding_B_DAField = value;
                this.RaisePropertyChanged("Extended_Forwarding_B_DA");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Trk_to_Trk_Transfer_Override", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=14)]
        public arrayType[] Trk_to_Trk_Transfer_Override {
            get {
                return this.trk_to_Trk_Transfer_OverrideField;
            }
            set {
                this.trk_to_Trk_Transfer_OverrideField = value;
                this.RaisePropertyChanged("Trk_to_Trk_Transfer_Override");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("QSIG_Call_Offer_Originations", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=15)]
        public arrayType[] QSIG_Call_Offer_Originations {
            get {
                return this.qSIG_Call_Offer_OriginationsField;
            }
            set {
                this.qSIG_Call_Offer_OriginationsField = value;
                this.RaisePropertyChanged("QSIG_Call_Offer_Originations");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Contact_Closure_Activation", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=16)]
        public arrayType[] Contact_Closure_Activation {
            get {
                return this.contact_Closure_ActivationField;
            }
            set {
                this.contact_Closure_ActivationField = value;
                this.RaisePropertyChanged("Contact_Closure_Activation");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Automatic_Exclusion", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=17)]
        public arrayType[] Automatic_Exclusion {
            get {
                return this.automatic_ExclusionField;
            }
            set {
                this.automatic_ExclusionField = value;
                this.RaisePropertyChanged("Automatic_Exclusion");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("VIP_Caller", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=18)]
        public arrayType[] VIP_Caller {
            get {
                return this.vIP_CallerField;
            }
            set {
                this.vIP_CallerField = value;
                this.RaisePropertyChanged("VIP_Caller");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Masking_CPN_Name_Override", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=19)]
        public arrayType[] Masking_CPN_Name_Override {
            get {
                return this.masking_CPN_Name_OverrideField;
            }
            set {
                this.masking_CPN_Name_OverrideField = value;
                this.RaisePropertyChanged("Masking_CPN_Name_Override");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Call_Forwarding_Enhanced", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=20)]
        public arrayType[] Call_Forwarding_Enhanced {
            get {
                return this.call_Forwarding_EnhancedField;
            }
            set {
                this.call_Forwarding_EnhancedField = value;
                this.RaisePropertyChanged("Call_Forwarding_Enhanced");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Priority_Ip_Video", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=21)]
        public arrayType[] Priority_Ip_Video {
            get {
                return this.priority_Ip_VideoField;
            }
            set {
                this.priority_Ip_VideoField = value;
                this.RaisePropertyChanged("Priority_Ip_Video");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Ad_hoc_Video_Conferencing", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=22)]
        public arrayType[] Ad_hoc_Video_Conferencing {
            get {
                return this.ad_hoc_Video_ConferencingField;
            }
            set {
                this.ad_hoc_Video_ConferencingField = value;
                this.RaisePropertyChanged("Ad_hoc_Video_Conferencing");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("MOC_Control", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=23)]
        public arrayType[] MOC_Control {
            get {
                return this.mOC_ControlField;
            }
            set {
                this.mOC_ControlField = value;
                this.RaisePropertyChanged("MOC_Control");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("Match_BCA_Display_To_Principal", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=24)]
        public arrayType[] Match_BCA_Display_To_Principal {
            get {
                return this.match_BCA_Display_To_PrincipalField;
            }
            set {
                this.match_BCA_Display_To_PrincipalField = value;
                this.RaisePropertyChanged("Match_BCA_Display_To_Principal");
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("DCC_Activation_Deactivation", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=25)]
        public arrayType[] DCC_Activation_Deactivation {
            get {
                return this.dCC_Activation_DeactivationField;
            }
            set {
                this.dCC_Activation_DeactivationField = value;
                this.RaisePropertyChanged("DCC_Activation_Deactivation");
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
