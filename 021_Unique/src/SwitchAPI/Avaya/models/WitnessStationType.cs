namespace Unique.SwitchAPI.Avaya.models
{
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public partial class WitnessStationType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string extensionField;
        
        private string typeField;
        
        private string portField;
        
        private string nameField;
        
        private string coverage_Path_1Field;
        
        private string coverage_Path_2Field;
        
        private string hunt_to_StationField;
        
        private string cORField;
        
        private string cOSField;
        
        private string roomField;
        
        private string jackField;
        
        private string cableField;
        
        private string data_ExtensionField;
        
        private string survivable_GK_Node_NameField;
        
        private string tnField;
        
        private string lock_MessagesField;
        
        private string security_CodeField;
        
        private string mASI_Node_NumberField;
        
        private string map_to_StationField;
        
        private string automatic_MovesField;
        
        private string data_ModuleField;
        
        private string display_ModuleField;
        
        private string display_LanguageField;
        
        private string iPEIField;
        
        private string access_CodeField;
        
        private string homeField;
        
        private string ringing_PatternField;
        
        private string message_Lamp_ExtField;
        
        private string mM_Remote_Data_ExtField;
        
        private string mM_Complex_Data_ExtField;
        
        private string one_Step_ClearingField;
        
        private string country_ProtocolField;
        
        private string endpt_IDField;
        
        private string cRV_LengthField;
        
        private string lWC_ReceptionField;
        
        private string lWC_ActivationField;
        
        private string cDR_PrivacyField;
        
        private string redirect_NotificationField;
        
        private string per_Button_Ring_ControlField;
        
        private string bridged_Call_AlertingField;
        
        private string active_Station_RingingField;
        
        private string idle_Active_RingingField;
        
        private string h320_ConversionField;
        
        private string iP_Audio_HairpinningField;
        
        private string expansion_Module_24Field;
        
        private string direct_IP_IP_Audio_ConnectionsField;
        
        private string loss_GroupField;
        
        private string feature_ModuleField;
        
        private string coverage_ModuleField;
        
        private string coverage_Module_1Field;
        
        private string remote_Office_PhoneField;
        
        private string coverage_After_ForwardingField;
        
        private string iP_Emergency_CallsField;
        
        private string emergency_Location_ExtField;
        
        private string configuration_SetField;
        
        private string xMobile_TypeField;
        
        private string lWC_Log_External_CallsField;
        
        private string speakerphoneField;
        
        private string dial_PrefixField;
        
        private string cell_Phone_NumberField;
        
        private string mapping_ModeField;
        
        private string mobility_Trunk_GroupField;
        
        private string switchhook_FlashField;
        
        private string distinctive_Audible_AlertField;
        
        private string message_Waiting_TypeField;
        
        private string length_of_DisplayField;
        
        private string service_Link_ModeField;
        
        private string multimedia_ModeField;
        
        private string aUDIX_NameField;
        
        private string messaging_Server_NameField;
        
        private string auto_Select_Idle_AppearField;
        
        private string conf_Trans_On_Primary_AppearanceField;
        
        private string coverage_Msg_RetrievalField;
        
        private string auto_AnswerField;
        
        private string data_RestrictionField;
        
        private string idle_AppearanceField;
        
        private string bridged_Idle_LineField;
        
        private string restrict_Last_AppearanceField;
        
        private string flash_for_Answer_HoldField;
        
        private string cPN___Send_Calling_NoField;
        
        private string multimedia_Early_AnswerField;
        
        private string audible_Msg_WaitingField;
        
        private string display_Client_RedirectionField;
        
        private string select_Last_Used_AppearField;
        
        private string restricted_Number_CharField;
        
        private string floorField;
        
        private string buildingField;
        
        private string headsetField;
        
        private string speakerField;
        
        private string mountingField;
        
        private string cord_LengthField;
        
        private string set_ColorField;
        
        private string hot_Line_Destination_List_numberField;
        
        private string dial_CodeField;
        
        private string info1Field;
        
        private string info2Field;
        
        private string data_NameField;
        
        private string data_BCCField;
        
        private string data_COSField;
        
        private string data_CORField;
        
        private string data_ITCField;
        
        private string data_TNField;
        
        private string data_Special_Dialing_OptionField;
        
        private string data_Abbreviated_Dialing_Dial_CodeField;
        
        private string data_MultimediaField;
        
        private string data_Private_Line_EmulationField;
        
        private string data_Default_DuplexField;
        
        private string data_Default_ModeField;
        
        private string data_Default_SpeedField;
        
        private string data_Default_ITCField;
        
        private string data_Default_Data_ApplicationField;
        
        private string mWI_Served_User_TypeField;
        
        private string testsField;
        
        private string message_Waiting_IndicatorField;
        
        private string ignore_Rotary_DigitsField;
        
        private string call_Waiting_IndicatorField;
        
        private string att_Call_Waiting_IndicatorField;
        
        private string adjunct_SupervisionField;
        
        private string iP_HotelingField;
        
        private string iP_SoftphoneField;
        
        private string iP_VideoField;
        
        private string eC500_StateField;
        
        private string native_Name_1Field;
        
        private string native_Name_2Field;
        
        private string native_Name_3Field;
        
        private string native_Name_4Field;
        
        private string native_Name_5Field;
        
        private string native_Name_ScriptsField;
        
        private string unconditional_For_Internal_Calls_ToField;
        
        private string unconditional_For_Internal_Calls_To_ActiveField;
        
        private string unconditional_For_External_Calls_ToField;
        
        private string unconditional_For_External_Calls_To_ActiveField;
        
        private string busy_For_Internal_Calls_ToField;
        
        private string busy_For_Internal_Calls_To_ActiveField;
        
        private string busy_For_External_Calls_ToField;
        
        private string busy_For_External_Calls_To_ActiveField;
        
        private string no_Reply_For_Internal_Calls_ToField;
        
        private string no_Reply_For_Internal_Calls_To_ActiveField;
        
        private string no_Reply_For_External_Calls_ToField;
        
        private string no_Reply_For_External_Calls_To_ActiveField;
        
        private string setField;
        
        private string data_OptionField;
        
        private string off_Premises_StationsField;
        
        private string r_Balance_NetworkField;
        
        private string passagewayField;
        
        private string modelField;
        
        private string display_CartridgeField;
        
        private string mute_Button_EnabledField;
        
        private string customizable_LabelsField;
        
        private string display_Caller_IDField;
        
        private string caller_ID_Message_Waiting_IndicationField;
        
        private string xIDField;
        
        private string fixed_TEIField;
        
        private string tEIField;
        
        private string secure_Terminal_EquipmentField;
        
        private string mIM_SupportField;
        
        private string mIM_Maintenance_and_ManagementField;
        
        private string sPIDField;
        
        private string survivable_CORField;
        
        private string survivable_Trunk_DestinationField;
        
        private string dTMF_over_IPField;
        
        private string recall_Rotary_DigitField;
        
        private string always_UseField;
        
        private string eMU_Login_AllowedField;
        
        private string calls_AllowedField;
        
        private string endpt_InitField;
        
        private string block_Alerting_if_IP_Principal_Logged_OffField;
        
        private string bridged_Appearance_Origination_RestrictionField;
        
        private string busy_Auto_Callback_Without_FlashField;
        
        private string button_ModulesField;
        
        private string call_Appearance_Display_FormatField;
        
        private string iP_Phone_Group_IDField;
        
        private string precedence_Call_WaitingField;
        
        private string sAC_CF_OverrideField;
        
        private string sIP_TrunkField;
        
        private string time_of_Day_Lock_TableField;
        
        private string type_of_3PCC_EnabledField;
        
        private string xOIP_Endpoint_TypeField;
        
        private string result_PortField;
        
        private string maintenance_NameField;
        
        private string alt_NameField;
        
        private string resultField;
        
        private string error_CodeField;
        
        private string locationField;
        
        private arrayType[] abbreviated_Dialing_List_TypeField;
        
        private arrayType[] abbreviated_Dialing_List_NumberField;
        
        private arrayType[] button_Data_1Field;
        
        private arrayType[] button_Data_2Field;
        
        private arrayType[] button_Data_3Field;
        
        private arrayType[] button_Data_4Field;
        
        private arrayType[] button_Data_5Field;
        
        private arrayType[] button_Data_6Field;
        
        private arrayType[] button_Data_7Field;
        
        private arrayType[] data_List1Field;
        
        private arrayType[] data_Personal_List_NumberField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string Extension {
            get {
                return this.extensionField;
            }
            set {
                this.extensionField = value;
                this.RaisePropertyChanged("Extension");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string Type {
            get {
                return this.typeField;
            }
            set {
                this.typeField = value;
                this.RaisePropertyChanged("Type");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public string Port {
            get {
                return this.portField;
            }
            set {
                this.portField = value;
                this.RaisePropertyChanged("Port");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public string Name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
                this.RaisePropertyChanged("Name");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public string Coverage_Path_1 {
            get {
                return this.coverage_Path_1Field;
            }
            set {
                this.coverage_Path_1Field = value;
                this.RaisePropertyChanged("Coverage_Path_1");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public string Coverage_Path_2 {
            get {
                return this.coverage_Path_2Field;
            }
            set {
                this.coverage_Path_2Field = value;
                this.RaisePropertyChanged("Coverage_Path_2");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
        public string Hunt_to_Station {
            get {
                return this.hunt_to_StationField;
            }
            set {
                this.hunt_to_StationField = value;
                this.RaisePropertyChanged("Hunt_to_Station");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
        public string COR {
            get {
                return this.cORField;
            }
            set {
                this.cORField = value;
                this.RaisePropertyChanged("COR");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
        public string COS {
            get {
                return this.cOSField;
            }
            set {
                this.cOSField = value;
                this.RaisePropertyChanged("COS");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=9)]
        public string Room {
            get {
                return this.roomField;
            }
            set {
                this.roomField = value;
                this.RaisePropertyChanged("Room");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=10)]
        public string Jack {
            get {
                return this.jackField;
            }
            set {
                this.jackField = value;
                this.RaisePropertyChanged("Jack");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=11)]
        public string Cable {
            get {
                return this.cableField;
            }
            set {
                this.cableField = value;
                this.RaisePropertyChanged("Cable");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=12)]
        public string Data_Extension {
            get {
                return this.data_ExtensionField;
            }
            set {
                this.data_ExtensionField = value;
                this.RaisePropertyChanged("Data_Extension");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=13)]
        public string Survivable_GK_Node_Name {
            get {
                return this.survivable_GK_Node_NameField;
            }
            set {
                this.survivable_GK_Node_NameField = value;
                this.RaisePropertyChanged("Survivable_GK_Node_Name");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=14)]
        public string TN {
            get {
                return this.tnField;
            }
            set {
                this.tnField = value;
                this.RaisePropertyChanged("TN");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=15)]
        public string Lock_Messages {
            get {
                return this.lock_MessagesField;
            }
            set {
                this.lock_MessagesField = value;
                this.RaisePropertyChanged("Lock_Messages");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=16)]
        public string Security_Code {
            get {
                return this.security_CodeField;
            }
            set {
                this.security_CodeField = value;
                this.RaisePropertyChanged("Security_Code");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=17)]
        public string MASI_Node_Number {
            get {
                return this.mASI_Node_NumberField;
            }
            set {
                this.mASI_Node_NumberField = value;
                this.RaisePropertyChanged("MASI_Node_Number");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=18)]
        public string Map_to_Station {
            get {
                return this.map_to_StationField;
            }
            set {
                this.map_to_StationField = value;
                this.RaisePropertyChanged("Map_to_Station");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=19)]
        public string Automatic_Moves {
            get {
                return this.automatic_MovesField;
            }
            set {
                this.automatic_MovesField = value;
                this.RaisePropertyChanged("Automatic_Moves");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=20)]
        public string Data_Module {
            get {
                return this.data_ModuleField;
            }
            set {
                this.data_ModuleField = value;
                this.RaisePropertyChanged("Data_Module");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=21)]
        public string Display_Module {
            get {
                return this.display_ModuleField;
            }
            set {
                this.display_ModuleField = value;
                this.RaisePropertyChanged("Display_Module");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=22)]
        public string Display_Language {
            get {
                return this.display_LanguageField;
            }
            set {
                this.display_LanguageField = value;
                this.RaisePropertyChanged("Display_Language");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=23)]
        public string IPEI {
            get {
                return this.iPEIField;
            }
            set {
                this.iPEIField = value;
                this.RaisePropertyChanged("IPEI");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=24)]
        public string Access_Code {
            get {
                return this.access_CodeField;
            }
            set {
                this.access_CodeField = value;
                this.RaisePropertyChanged("Access_Code");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=25)]
        public string Home {
            get {
                return this.homeField;
            }
            set {
                this.homeField = value;
                this.RaisePropertyChanged("Home");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=26)]
        public string Ringing_Pattern {
            get {
                return this.ringing_PatternField;
            }
            set {
                this.ringing_PatternField = value;
                this.RaisePropertyChanged("Ringing_Pattern");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=27)]
        public string Message_Lamp_Ext {
            get {
                return this.message_Lamp_ExtField;
            }
            set {
                this.message_Lamp_ExtField = value;
                this.RaisePropertyChanged("Message_Lamp_Ext");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=28)]
        public string MM_Remote_Data_Ext {
            get {
                return this.mM_Remote_Data_ExtField;
            }
            set {
                this.mM_Remote_Data_ExtField = value;
                this.RaisePropertyChanged("MM_Remote_Data_Ext");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=29)]
        public string MM_Complex_Data_Ext {
            get {
                return this.mM_Complex_Data_ExtField;
            }
            set {
                this.mM_Complex_Data_ExtField = value;
                this.RaisePropertyChanged("MM_Complex_Data_Ext");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=30)]
        public string One_Step_Clearing {
            get {
                return this.one_Step_ClearingField;
            }
            set {
                this.one_Step_ClearingField = value;
                this.RaisePropertyChanged("One_Step_Clearing");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=31)]
        public string Country_Protocol {
            get {
                return this.country_ProtocolField;
            }
            set {
                this.country_ProtocolField = value;
                this.RaisePropertyChanged("Country_Protocol");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=32)]
        public string Endpt_ID {
            get {
                return this.endpt_IDField;
            }
            set {
                this.endpt_IDField = value;
                this.RaisePropertyChanged("Endpt_ID");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=33)]
        public string CRV_Length {
            get {
                return this.cRV_LengthField;
            }
            set {
                this.cRV_LengthField = value;
                this.RaisePropertyChanged("CRV_Length");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=34)]
        public string LWC_Reception {
            get {
                return this.lWC_ReceptionField;
            }
            set {
                this.lWC_ReceptionField = value;
                this.RaisePropertyChanged("LWC_Reception");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=35)]
        public string LWC_Activation {
            get {
                return this.lWC_ActivationField;
            }
            set {
                this.lWC_ActivationField = value;
                this.RaisePropertyChanged("LWC_Activation");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=36)]
        public string CDR_Privacy {
            get {
                return this.cDR_PrivacyField;
            }
            set {
                this.cDR_PrivacyField = value;
                this.RaisePropertyChanged("CDR_Privacy");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=37)]
        public string Redirect_Notification {
            get {
                return this.redirect_NotificationField;
            }
            set {
                this.redirect_NotificationField = value;
                this.RaisePropertyChanged("Redirect_Notification");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=38)]
        public string Per_Button_Ring_Control {
            get {
                return this.per_Button_Ring_ControlField;
            }
            set {
                this.per_Button_Ring_ControlField = value;
                this.RaisePropertyChanged("Per_Button_Ring_Control");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=39)]
        public string Bridged_Call_Alerting {
            get {
                return this.bridged_Call_AlertingField;
            }
            set {
                this.bridged_Call_AlertingField = value;
                this.RaisePropertyChanged("Bridged_Call_Alerting");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=40)]
        public string Active_Station_Ringing {
            get {
                return this.active_Station_RingingField;
            }
            set {
                this.active_Station_RingingField = value;
                this.RaisePropertyChanged("Active_Station_Ringing");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=41)]
        public string Idle_Active_Ringing {
            get {
                return this.idle_Active_RingingField;
            }
            set {
                this.idle_Active_RingingField = value;
                this.RaisePropertyChanged("Idle_Active_Ringing");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=42)]
        public string H320_Conversion {
            get {
                return this.h320_ConversionField;
            }
            set {
                this.h320_ConversionField = value;
                this.RaisePropertyChanged("H320_Conversion");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=43)]
        public string IP_Audio_Hairpinning {
            get {
                return this.iP_Audio_HairpinningField;
            }
            set {
                this.iP_Audio_HairpinningField = value;
                this.RaisePropertyChanged("IP_Audio_Hairpinning");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=44)]
        public string Expansion_Module_24 {
            get {
                return this.expansion_Module_24Field;
            }
            set {
                this.expansion_Module_24Field = value;
                this.RaisePropertyChanged("Expansion_Module_24");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=45)]
        public string Direct_IP_IP_Audio_Connections {
            get {
                return this.direct_IP_IP_Audio_ConnectionsField;
            }
            set {
                this.direct_IP_IP_Audio_ConnectionsField = value;
                this.RaisePropertyChanged("Direct_IP_IP_Audio_Connections");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=46)]
        public string Loss_Group {
            get {
                return this.loss_GroupField;
            }
            set {
                this.loss_GroupField = value;
                this.RaisePropertyChanged("Loss_Group");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=47)]
        public string Feature_Module {
            get {
                return this.feature_ModuleField;
            }
            set {
                this.feature_ModuleField = value;
                this.RaisePropertyChanged("Feature_Module");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=48)]
        public string Coverage_Module {
            get {
                return this.coverage_ModuleField;
            }
            set {
                this.coverage_ModuleField = value;
                this.RaisePropertyChanged("Coverage_Module");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=49)]
        public string Coverage_Module_1 {
            get {
                return this.coverage_Module_1Field;
            }
            set {
                this.coverage_Module_1Field = value;
                this.RaisePropertyChanged("Coverage_Module_1");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=50)]
        public string Remote_Office_Phone {
            get {
                return this.remote_Office_PhoneField;
            }
            set {
                this.remote_Office_PhoneField = value;
                this.RaisePropertyChanged("Remote_Office_Phone");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=51)]
        public string Coverage_After_Forwarding {
            get {
                return this.coverage_After_ForwardingField;
            }
            set {
                this.coverage_After_ForwardingField = value;
                this.RaisePropertyChanged("Coverage_After_Forwarding");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=52)]
        public string IP_Emergency_Calls {
            get {
                return this.iP_Emergency_CallsField;
            }
            set {
                this.iP_Emergency_CallsField = value;
                this.RaisePropertyChanged("IP_Emergency_Calls");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=53)]
        public string Emergency_Location_Ext {
            get {
                return this.emergency_Location_ExtField;
            }
            set {
                this.emergency_Location_ExtField = value;
                this.RaisePropertyChanged("Emergency_Location_Ext");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=54)]
        public string Configuration_Set {
            get {
                return this.configuration_SetField;
            }
            set {
                this.configuration_SetField = value;
                this.RaisePropertyChanged("Configuration_Set");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=55)]
        public string XMobile_Type {
            get {
                return this.xMobile_TypeField;
            }
            set {
                this.xMobile_TypeField = value;
                this.RaisePropertyChanged("XMobile_Type");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=56)]
        public string LWC_Log_External_Calls {
            get {
                return this.lWC_Log_External_CallsField;
            }
            set {
                this.lWC_Log_External_CallsField = value;
                this.RaisePropertyChanged("LWC_Log_External_Calls");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=57)]
        public string Speakerphone {
            get {
                return this.speakerphoneField;
            }
            set {
                this.speakerphoneField = value;
                this.RaisePropertyChanged("Speakerphone");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=58)]
        public string Dial_Prefix {
            get {
                return this.dial_PrefixField;
            }
            set {
                this.dial_PrefixField = value;
                this.RaisePropertyChanged("Dial_Prefix");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=59)]
        public string Cell_Phone_Number {
            get {
                return this.cell_Phone_NumberField;
            }
            set {
                this.cell_Phone_NumberField = value;
                this.RaisePropertyChanged("Cell_Phone_Number");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=60)]
        public string Mapping_Mode {
            get {
                return this.mapping_ModeField;
            }
            set {
                this.mapping_ModeField = value;
                this.RaisePropertyChanged("Mapping_Mode");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=61)]
        public string Mobility_Trunk_Group {
            get {
                return this.mobility_Trunk_GroupField;
            }
            set {
                this.mobility_Trunk_GroupField = value;
                this.RaisePropertyChanged("Mobility_Trunk_Group");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=62)]
        public string Switchhook_Flash {
            get {
                return this.switchhook_FlashField;
            }
            set {
                this.switchhook_FlashField = value;
                this.RaisePropertyChanged("Switchhook_Flash");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=63)]
        public string Distinctive_Audible_Alert {
            get {
                return this.distinctive_Audible_AlertField;
            }
            set {
                this.distinctive_Audible_AlertField = value;
                this.RaisePropertyChanged("Distinctive_Audible_Alert");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=64)]
        public string Message_Waiting_Type {
            get {
                return this.message_Waiting_TypeField;
            }
            set {
                this.message_Waiting_TypeField = value;
                this.RaisePropertyChanged("Message_Waiting_Type");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=65)]
        public string Length_of_Display {
            get {
                return this.length_of_DisplayField;
            }
            set {
                this.length_of_DisplayField = value;
                this.RaisePropertyChanged("Length_of_Display");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=66)]
        public string Service_Link_Mode {
            get {
                return this.service_Link_ModeField;
            }
            set {
                this.service_Link_ModeField = value;
                this.RaisePropertyChanged("Service_Link_Mode");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=67)]
        public string Multimedia_Mode {
            get {
                return this.multimedia_ModeField;
            }
            set {
                this.multimedia_ModeField = value;
                this.RaisePropertyChanged("Multimedia_Mode");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=68)]
        public string AUDIX_Name {
            get {
                return this.aUDIX_NameField;
            }
            set {
                this.aUDIX_NameField = value;
                this.RaisePropertyChanged("AUDIX_Name");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=69)]
        public string Messaging_Server_Name {
            get {
                return this.messaging_Server_NameField;
            }
            set {
                this.messaging_Server_NameField = value;
                this.RaisePropertyChanged("Messaging_Server_Name");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=70)]
        public string Auto_Select_Idle_Appear {
            get {
                return this.auto_Select_Idle_AppearField;
            }
            set {
                this.auto_Select_Idle_AppearField = value;
                this.RaisePropertyChanged("Auto_Select_Idle_Appear");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=71)]
        public string Conf_Trans_On_Primary_Appearance {
            get {
                return this.conf_Trans_On_Primary_AppearanceField;
            }
            set {
                this.conf_Trans_On_Primary_AppearanceField = value;
                this.RaisePropertyChanged("Conf_Trans_On_Primary_Appearance");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=72)]
        public string Coverage_Msg_Retrieval {
            get {
                return this.coverage_Msg_RetrievalField;
            }
            set {
                this.coverage_Msg_RetrievalField = value;
                this.RaisePropertyChanged("Coverage_Msg_Retrieval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=73)]
        public string Auto_Answer {
            get {
                return this.auto_AnswerField;
            }
            set {
                this.auto_AnswerField = value;
                this.RaisePropertyChanged("Auto_Answer");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=74)]
        public string Data_Restriction {
            get {
                return this.data_RestrictionField;
            }
            set {
                this.data_RestrictionField = value;
                this.RaisePropertyChanged("Data_Restriction");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=75)]
        public string Idle_Appearance {
            get {
                return this.idle_AppearanceField;
            }
            set {
                this.idle_AppearanceField = value;
                this.RaisePropertyChanged("Idle_Appearance");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=76)]
        public string Bridged_Idle_Line {
            get {
                return this.bridged_Idle_LineField;
            }
            set {
                this.bridged_Idle_LineField = value;
                this.RaisePropertyChanged("Bridged_Idle_Line");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=77)]
        public string Restrict_Last_Appearance {
            get {
                return this.restrict_Last_AppearanceField;
            }
            set {
                this.restrict_Last_AppearanceField = value;
                this.RaisePropertyChanged("Restrict_Last_Appearance");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=78)]
        public string Flash_for_Answer_Hold {
            get {
                return this.flash_for_Answer_HoldField;
            }
            set {
                this.flash_for_Answer_HoldField = value;
                this.RaisePropertyChanged("Flash_for_Answer_Hold");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=79)]
        public string CPN___Send_Calling_No {
            get {
                return this.cPN___Send_Calling_NoField;
            }
            set {
                this.cPN___Send_Calling_NoField = value;
                this.RaisePropertyChanged("CPN___Send_Calling_No");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=80)]
        public string Multimedia_Early_Answer {
            get {
                return this.multimedia_Early_AnswerField;
            }
            set {
                this.multimedia_Early_AnswerField = value;
                this.RaisePropertyChanged("Multimedia_Early_Answer");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=81)]
        public string Audible_Msg_Waiting {
            get {
                return this.audible_Msg_WaitingField;
            }
            set {
                this.audible_Msg_WaitingField = value;
                this.RaisePropertyChanged("Audible_Msg_Waiting");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=82)]
        public string Display_Client_Redirection {
            get {
                return this.display_Client_RedirectionField;
            }
            set {
                this.display_Client_RedirectionField = value;
                this.RaisePropertyChanged("Display_Client_Redirection");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=83)]
        public string Select_Last_Used_Appear {
            get {
                return this.select_Last_Used_AppearField;
            }
            set {
                this.select_Last_Used_AppearField = value;
                this.RaisePropertyChanged("Select_Last_Used_Appear");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=84)]
        public string Restricted_Number_Char {
            get {
                return this.restricted_Number_CharField;
            }
            set {
                this.restricted_Number_CharField = value;
                this.RaisePropertyChanged("Restricted_Number_Char");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=85)]
        public string Floor {
            get {
                return this.floorField;
            }
            set {
                this.floorField = value;
                this.RaisePropertyChanged("Floor");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=86)]
        public string Building {
            get {
                return this.buildingField;
            }
            set {
                this.buildingField = value;
                this.RaisePropertyChanged("Building");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=87)]
        public string Headset {
            get {
                return this.headsetField;
            }
            set {
                this.headsetField = value;
                this.RaisePropertyChanged("Headset");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=88)]
        public string Speaker {
            get {
                return this.speakerField;
            }
            set {
                this.speakerField = value;
                this.RaisePropertyChanged("Speaker");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=89)]
        public string Mounting {
            get {
                return this.mountingField;
            }
            set {
                this.mountingField = value;
                this.RaisePropertyChanged("Mounting");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=90)]
        public string Cord_Length {
            get {
                return this.cord_LengthField;
            }
            set {
                this.cord_LengthField = value;
                this.RaisePropertyChanged("Cord_Length");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=91)]
        public string Set_Color {
            get {
                return this.set_ColorField;
            }
            set {
                this.set_ColorField = value;
                this.RaisePropertyChanged("Set_Color");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=92)]
        public string Hot_Line_Destination_List_number {
            get {
                return this.hot_Line_Destination_List_numberField;
            }
            set {
                this.hot_Line_Destination_List_numberField = value;
                this.RaisePropertyChanged("Hot_Line_Destination_List_number");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=93)]
        public string Dial_Code {
            get {
                return this.dial_CodeField;
            }
            set {
                this.dial_CodeField = value;
                this.RaisePropertyChanged("Dial_Code");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=94)]
        public string Info1 {
            get {
                return this.info1Field;
            }
            set {
                this.info1Field = value;
                this.RaisePropertyChanged("Info1");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=95)]
        public string Info2 {
            get {
                return this.info2Field;
            }
            set {
                this.info2Field = value;
                this.RaisePropertyChanged("Info2");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=96)]
        public string Data_Name {
            get {
                return this.data_NameField;
            }
            set {
                this.data_NameField = value;
                this.RaisePropertyChanged("Data_Name");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=97)]
        public string Data_BCC {
            get {
                return this.data_BCCField;
            }
            set {
                this.data_BCCField = value;
                this.RaisePropertyChanged("Data_BCC");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=98)]
        public string Data_COS {
            get {
                return this.data_COSField;
            }
            set {
                this.data_COSField = value;
                this.RaisePropertyChanged("Data_COS");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=99)]
        public string Data_COR {
            get {
                return this.data_CORField;
            }
            set {
                this.data_CORField = value;
                this.RaisePropertyChanged("Data_COR");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=100)]
        public string Data_ITC {
            get {
                return this.data_ITCField;
            }
            set {
                this.data_ITCField = value;
                this.RaisePropertyChanged("Data_ITC");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=101)]
        public string Data_TN {
            get {
                return this.data_TNField;
            }
            set {
                this.data_TNField = value;
                this.RaisePropertyChanged("Data_TN");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=102)]
        public string Data_Special_Dialing_Option {
            get {
                return this.data_Special_Dialing_OptionField;
            }
            set {
                this.data_Special_Dialing_OptionField = value;
                this.RaisePropertyChanged("Data_Special_Dialing_Option");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=103)]
        public string Data_Abbreviated_Dialing_Dial_Code {
            get {
                return this.data_Abbreviated_Dialing_Dial_CodeField;
            }
            set {
                this.data_Abbreviated_Dialing_Dial_CodeField = value;
                this.RaisePropertyChanged("Data_Abbreviated_Dialing_Dial_Code");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=104)]
        public string Data_Multimedia {
            get {
                return this.data_MultimediaField;
            }
            set {
                this.data_MultimediaField = value;
                this.RaisePropertyChanged("Data_Multimedia");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=105)]
        public string Data_Private_Line_Emulation {
            get {
                return this.data_Private_Line_EmulationField;
            }
            set {
                this.data_Private_Line_EmulationField = value;
                this.RaisePropertyChanged("Data_Private_Line_Emulation");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=106)]
        public string Data_Default_Duplex {
            get {
                return this.data_Default_DuplexField;
            }
            set {
                this.data_Default_DuplexField = value;
                this.RaisePropertyChanged("Data_Default_Duplex");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=107)]
        public string Data_Default_Mode {
            get {
                return this.data_Default_ModeField;
            }
            set {
                this.data_Default_ModeField = value;
                this.RaisePropertyChanged("Data_Default_Mode");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=108)]
        public string Data_Default_Speed {
            get {
                return this.data_Default_SpeedField;
            }
            set {
                this.data_Default_SpeedField = value;
                this.RaisePropertyChanged("Data_Default_Speed");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=109)]
        public string Data_Default_ITC {
            get {
                return this.data_Default_ITCField;
            }
            set {
                this.data_Default_ITCField = value;
                this.RaisePropertyChanged("Data_Default_ITC");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=110)]
        public string Data_Default_Data_Application {
            get {
                return this.data_Default_Data_ApplicationField;
            }
            set {
                this.data_Default_Data_ApplicationField = value;
                this.RaisePropertyChanged("Data_Default_Data_Application");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=111)]
        public string MWI_Served_User_Type {
            get {
                return this.mWI_Served_User_TypeField;
            }
            set {
                this.mWI_Served_User_TypeField = value;
                this.RaisePropertyChanged("MWI_Served_User_Type");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=112)]
        public string Tests {
            get {
                return this.testsField;
            }
            set {
                this.testsField = value;
                this.RaisePropertyChanged("Tests");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=113)]
        public string Message_Waiting_Indicator {
            get {
                return this.message_Waiting_IndicatorField;
            }
            set {
                this.message_Waiting_IndicatorField = value;
                this.RaisePropertyChanged("Message_Waiting_Indicator");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=114)]
        public string Ignore_Rotary_Digits {
            get {
                return this.ignore_Rotary_DigitsField;
            }
            set {
                this.ignore_Rotary_DigitsField = value;
                this.RaisePropertyChanged("Ignore_Rotary_Digits");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=115)]
        public string Call_Waiting_Indicator {
            get {
                return this.call_Waiting_IndicatorField;
            }
            set {
                this.call_Waiting_IndicatorField = value;
                this.RaisePropertyChanged("Call_Waiting_Indicator");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=116)]
        public string Att_Call_Waiting_Indicator {
            get {
                return this.att_Call_Waiting_IndicatorField;
            }
            set {
                this.att_Call_Waiting_IndicatorField = value;
                this.RaisePropertyChanged("Att_Call_Waiting_Indicator");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=117)]
        public string Adjunct_Supervision {
            get {
                return this.adjunct_SupervisionField;
            }
            set {
                this.adjunct_SupervisionField = value;
                this.RaisePropertyChanged("Adjunct_Supervision");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=118)]
        public string IP_Hoteling {
            get {
                return this.iP_HotelingField;
            }
            set {
                this.iP_HotelingField = value;
                this.RaisePropertyChanged("IP_Hoteling");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=119)]
        public string IP_Softphone {
            get {
                return this.iP_SoftphoneField;
            }
            set {
                this.iP_SoftphoneField = value;
                this.RaisePropertyChanged("IP_Softphone");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=120)]
        public string IP_Video {
            get {
                return this.iP_VideoField;
            }
            set {
                this.iP_VideoField = value;
                this.RaisePropertyChanged("IP_Video");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=121)]
        public string EC500_State {
            get {
                return this.eC500_StateField;
            }
            set {
                this.eC500_StateField = value;
                this.RaisePropertyChanged("EC500_State");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=122)]
        public string Native_Name_1 {
            get {
                return this.native_Name_1Field;
            }
            set {
                this.native_Name_1Field = value;
                this.RaisePropertyChanged("Native_Name_1");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=123)]
        public string Native_Name_2 {
            get {
                return this.native_Name_2Field;
            }
            set {
                this.native_Name_2Field = value;
                this.RaisePropertyChanged("Native_Name_2");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=124)]
        public string Native_Name_3 {
            get {
                return this.native_Name_3Field;
            }
            set {
                this.native_Name_3Field = value;
                this.RaisePropertyChanged("Native_Name_3");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=125)]
        public string Native_Name_4 {
            get {
                return this.native_Name_4Field;
            }
            set {
                this.native_Name_4Field = value;
                this.RaisePropertyChanged("Native_Name_4");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=126)]
        public string Native_Name_5 {
            get {
                return this.native_Name_5Field;
            }
            set {
                this.native_Name_5Field = value;
                this.RaisePropertyChanged("Native_Name_5");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=127)]
        public string Native_Name_Scripts {
            get {
                return this.native_Name_ScriptsField;
            }
            set {
                this.native_Name_ScriptsField = value;
                this.RaisePropertyChanged("Native_Name_Scripts");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=128)]
        public string Unconditional_For_Internal_Calls_To {
            get {
                return this.unconditional_For_Internal_Calls_ToField;
            }
            set {
                this.unconditional_For_Internal_Calls_ToField = value;
                this.RaisePropertyChanged("Unconditional_For_Internal_Calls_To");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=129)]
        public string Unconditional_For_Internal_Calls_To_Active {
            get {
                return this.unconditional_For_Internal_Calls_To_ActiveField;
            }
            set {
                this.unconditional_For_Internal_Calls_To_ActiveField = value;
                this.RaisePropertyChanged("Unconditional_For_Internal_Calls_To_Active");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=130)]
        public string Unconditional_For_External_Calls_To {
            get {
                return this.unconditional_For_External_Calls_ToField;
            }
            set {
                this.unconditional_For_External_Calls_ToField = value;
                this.RaisePropertyChanged("Unconditional_For_External_Calls_To");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=131)]
        public string Unconditional_For_External_Calls_To_Active {
            get {
                return this.unconditional_For_External_Calls_To_ActiveField;
            }
            set {
                this.unconditional_For_External_Calls_To_ActiveField = value;
                this.RaisePropertyChanged("Unconditional_For_External_Calls_To_Active");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=132)]
        public string Busy_For_Internal_Calls_To {
            get {
                return this.busy_For_Internal_Calls_ToField;
            }
            set {
                this.busy_For_Internal_Calls_ToField = value;
                this.RaisePropertyChanged("Busy_For_Internal_Calls_To");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=133)]
        public string Busy_For_Internal_Calls_To_Active {
            get {
                return this.busy_For_Internal_Calls_To_ActiveField;
            }
            set {
                this.busy_For_Internal_Calls_To_ActiveField = value;
                this.RaisePropertyChanged("Busy_For_Internal_Calls_To_Active");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=134)]
        public string Busy_For_External_Calls_To {
            get {
                return this.busy_For_External_Calls_ToField;
            }
            set {
                this.busy_For_External_Calls_ToField = value;
                this.RaisePropertyChanged("Busy_For_External_Calls_To");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=135)]
        public string Busy_For_External_Calls_To_Active {
            get {
                return this.busy_For_External_Calls_To_ActiveField;
            }
            set {
                this.busy_For_External_Calls_To_ActiveField = value;
                this.RaisePropertyChanged("Busy_For_External_Calls_To_Active");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=136)]
        public string No_Reply_For_Internal_Calls_To {
            get {
                return this.no_Reply_For_Internal_Calls_ToField;
            }
            set {
                this.no_Reply_For_Internal_Calls_ToField = value;
                this.RaisePropertyChanged("No_Reply_For_Internal_Calls_To");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=137)]
        public string No_Reply_For_Internal_Calls_To_Active {
            get {
                return this.no_Reply_For_Internal_Calls_To_ActiveField;
            }
            set {
                this.no_Reply_For_Internal_Calls_To_ActiveField = value;
                this.RaisePropertyChanged("No_Reply_For_Internal_Calls_To_Active");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=138)]
        public string No_Reply_For_External_Calls_To {
            get {
                return this.no_Reply_For_External_Calls_ToField;
            }
            set {
                this.no_Reply_For_External_Calls_ToField = value;
                this.RaisePropertyChanged("No_Reply_For_External_Calls_To");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=139)]
        public string No_Reply_For_External_Calls_To_Active {
            get {
                return this.no_Reply_For_External_Calls_To_ActiveField;
            }
            set {
                this.no_Reply_For_External_Calls_To_ActiveField = value;
                this.RaisePropertyChanged("No_Reply_For_External_Calls_To_Active");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=140)]
        public string Set {
            get {
                return this.setField;
            }
            set {
                this.setField = value;
                this.RaisePropertyChanged("Set");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=141)]
        public string Data_Option {
            get {
                return this.data_OptionField;
            }
            set {
                this.data_OptionField = value;
                this.RaisePropertyChanged("Data_Option");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=142)]
        public string Off_Premises_Stations {
            get {
                return this.off_Premises_StationsField;
            }
            set {
                this.off_Premises_StationsField = value;
                this.RaisePropertyChanged("Off_Premises_Stations");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=143)]
        public string R_Balance_Network {
            get {
                return this.r_Balance_NetworkField;
            }
            set {
                this.r_Balance_NetworkField = value;
                this.RaisePropertyChanged("R_Balance_Network");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=144)]
        public string Passageway {
            get {
                return this.passagewayField;
            }
            set {
                this.passagewayField = value;
                this.RaisePropertyChanged("Passageway");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=145)]
        public string Model {
            get {
                return this.modelField;
            }
            set {
                this.modelField = value;
                this.RaisePropertyChanged("Model");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=146)]
        public string Display_Cartridge {
            get {
                return this.display_CartridgeField;
            }
            set {
                this.display_CartridgeField = value;
                this.RaisePropertyChanged("Display_Cartridge");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=147)]
        public string Mute_Button_Enabled {
            get {
                return this.mute_Button_EnabledField;
            }
            set {
                this.mute_Button_EnabledField = value;
                this.RaisePropertyChanged("Mute_Button_Enabled");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=148)]
        public string Customizable_Labels {
            get {
                return this.customizable_LabelsField;
            }
            set {
                this.customizable_LabelsField = value;
                this.RaisePropertyChanged("Customizable_Labels");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=149)]
        public string Display_Caller_ID {
            get {
                return this.display_Caller_IDField;
            }
            set {
                this.display_Caller_IDField = value;
                this.RaisePropertyChanged("Display_Caller_ID");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=150)]
        public string Caller_ID_Message_Waiting_Indication {
            get {
                return this.caller_ID_Message_Waiting_IndicationField;
            }
            set {
                this.caller_ID_Message_Waiting_IndicationField = value;
                this.RaisePropertyChanged("Caller_ID_Message_Waiting_Indication");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=151)]
        public string XID {
            get {
                return this.xIDField;
            }
            set {
                this.xIDField = value;
                this.RaisePropertyChanged("XID");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=152)]
        public string Fixed_TEI {
            get {
                return this.fixed_TEIField;
            }
            set {
                this.fixed_TEIField = value;
                this.RaisePropertyChanged("Fixed_TEI");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=153)]
        public string TEI {
            get {
                return this.tEIField;
            }
            set {
                this.tEIField = value;
                this.RaisePropertyChanged("TEI");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=154)]
        public string Secure_Terminal_Equipment {
            get {
                return this.secure_Terminal_EquipmentField;
            }
            set {
                this.secure_Terminal_EquipmentField = value;
                this.RaisePropertyChanged("Secure_Terminal_Equipment");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=155)]
        public string MIM_Support {
            get {
                return this.mIM_SupportField;
            }
            set {
                this.mIM_SupportField = value;
                this.RaisePropertyChanged("MIM_Support");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=156)]
        public string MIM_Maintenance_and_Management {
            get {
                return this.mIM_Maintenance_and_ManagementField;
            }
            set {
                this.mIM_Maintenance_and_ManagementField = value;
                this.RaisePropertyChanged("MIM_Maintenance_and_Management");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=157)]
        public string SPID {
            get {
                return this.sPIDField;
            }
            set {
                this.sPIDField = value;
                this.RaisePropertyChanged("SPID");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=158)]
        public string Survivable_COR {
            get {
                return this.survivable_CORField;
            }
            set {
                this.survivable_CORField = value;
                this.RaisePropertyChanged("Survivable_COR");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=159)]
        public string Survivable_Trunk_Destination {
            get {
                return this.survivable_Trunk_DestinationField;
            }
            set {
                this.survivable_Trunk_DestinationField = value;
                this.RaisePropertyChanged("Survivable_Trunk_Destination");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=160)]
        public string DTMF_over_IP {
            get {
                return this.dTMF_over_IPField;
            }
            set {
                this.dTMF_over_IPField = value;
                this.RaisePropertyChanged("DTMF_over_IP");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=161)]
        public string Recall_Rotary_Digit {
            get {
                return this.recall_Rotary_DigitField;
            }
            set {
                this.recall_Rotary_DigitField = value;
                this.RaisePropertyChanged("Recall_Rotary_Digit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=162)]
        public string Always_Use {
            get {
                return this.always_UseField;
            }
            set {
                this.always_UseField = value;
                this.RaisePropertyChanged("Always_Use");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=163)]
        public string EMU_Login_Allowed {
            get {
                return this.eMU_Login_AllowedField;
            }
            set {
                this.eMU_Login_AllowedField = value;
                this.RaisePropertyChanged("EMU_Login_Allowed");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=164)]
        public string Calls_Allowed {
            get {
                return this.calls_AllowedField;
            }
            set {
                this.calls_AllowedField = value;
                this.RaisePropertyChanged("Calls_Allowed");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=165)]
        public string Endpt_Init {
            get {
                return this.endpt_InitField;
            }
            set {
                this.endpt_InitField = value;
                this.RaisePropertyChanged("Endpt_Init");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=166)]
        public string Block_Alerting_if_IP_Principal_Logged_Off {
            get {
                return this.block_Alerting_if_IP_Principal_Logged_OffField;
            }
            set {
                this.block_Alerting_if_IP_Principal_Logged_OffField = value;
                this.RaisePropertyChanged("Block_Alerting_if_IP_Principal_Logged_Off");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=167)]
        public string Bridged_Appearance_Origination_Restriction {
            get {
                return this.bridged_Appearance_Origination_RestrictionField;
            }
            set {
                this.bridged_Appearance_Origination_RestrictionField = value;
                this.RaisePropertyChanged("Bridged_Appearance_Origination_Restriction");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=168)]
        public string Busy_Auto_Callback_Without_Flash {
            get {
                return this.busy_Auto_Callback_Without_FlashField;
            }
            set {
                this.busy_Auto_Callback_Without_FlashField = value;
                this.RaisePropertyChanged("Busy_Auto_Callback_Without_Flash");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=169)]
        public string Button_Modules {
            get {
                return this.button_ModulesField;
            }
            set {
                this.button_ModulesField = value;
                this.RaisePropertyChanged("Button_Modules");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=170)]
        public string Call_Appearance_Display_Format {
            get {
                return this.call_Appearance_Display_FormatField;
            }
            set {
                this.call_Appearance_Display_FormatField = value;
                this.RaisePropertyChanged("Call_Appearance_Display_Format");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=171)]
        public string IP_Phone_Group_ID {
            get {
                return this.iP_Phone_Group_IDField;
            }
            set {
                this.iP_Phone_Group_IDField = value;
                this.RaisePropertyChanged("IP_Phone_Group_ID");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=172)]
        public string Precedence_Call_Waiting {
            get {
                return this.precedence_Call_WaitingField;
            }
            set {
                this.precedence_Call_WaitingField = value;
                this.RaisePropertyChanged("Precedence_Call_Waiting");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=173)]
        public string SAC_CF_Override {
            get {
                return this.sAC_CF_OverrideField;
            }
            set {
                this.sAC_CF_OverrideField = value;
                this.RaisePropertyChanged("SAC_CF_Override");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=174)]
        public string SIP_Trunk {
            get {
                return this.sIP_TrunkField;
            }
            set {
                this.sIP_TrunkField = value;
                this.RaisePropertyChanged("SIP_Trunk");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=175)]
        public string Time_of_Day_Lock_Table {
            get {
                return this.time_of_Day_Lock_TableField;
            }
            set {
                this.time_of_Day_Lock_TableField = value;
                this.RaisePropertyChanged("Time_of_Day_Lock_Table");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=176)]
        public string Type_of_3PCC_Enabled {
            get {
                return this.type_of_3PCC_EnabledField;
            }
            set {
                this.type_of_3PCC_EnabledField = value;
                this.RaisePropertyChanged("Type_of_3PCC_Enabled");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=177)]
        public string XOIP_Endpoint_Type {
            get {
                return this.xOIP_Endpoint_TypeField;
            }
            set {
                this.xOIP_Endpoint_TypeField = value;
                this.RaisePropertyChanged("XOIP_Endpoint_Type");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=178)]
        public string Result_Port {
            get {
                return this.result_PortField;
            }
            set {
                this.result_PortField = value;
                this.RaisePropertyChanged("Result_Port");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=179)]
        public string Maintenance_Name {
            get {
                return this.maintenance_NameField;
            }
            set {
                this.maintenance_NameField = value;
                this.RaisePropertyChanged("Maintenance_Name");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=180)]
        public string Alt_Name {
            get {
                return this.alt_NameField;
            }
            set {
                this.alt_NameField = value;
                this.RaisePropertyChanged("Alt_Name");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=181)]
        public string Result {
            get {
                return this.resultField;
            }
            set {
                this.resultField = value;
                this.RaisePropertyChanged("Result");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=182)]
        public string Error_Code {
            get {
                return this.error_CodeField;
            }
            set {
                this.error_CodeField = value;
                this.RaisePropertyChanged("Error_Code");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=183)]
        public string Location {
            get {
                return this.locationField;
            }
            set {
                this.locationField = value;
                this.RaisePropertyChanged("Location");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Abbreviated_Dialing_List_Type", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=184)]
        public arrayType[] Abbreviated_Dialing_List_Type
        {
            get {
                return this.abbreviated_Dialing_List_TypeField;
            }
            set {
                this.abbreviated_Dialing_List_TypeField = value;
                this.RaisePropertyChanged("Abbreviated_Dialing_List_Type");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Abbreviated_Dialing_List_Number", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=185)]
        public arrayType[] Abbreviated_Dialing_List_Number
        {
            get {
                return this.abbreviated_Dialing_List_NumberField;
            }
            set {
                this.abbreviated_Dialing_List_NumberField = value;
                this.RaisePropertyChanged("Abbreviated_Dialing_List_Number");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Button_Data_1", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=186)]
        public arrayType[] Button_Data_1
        {
            get {
                return this.button_Data_1Field;
            }
            set {
                this.button_Data_1Field = value;
                this.RaisePropertyChanged("Button_Data_1");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Button_Data_2", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=187)]
        public arrayType[] Button_Data_2
        {
            get {
                return this.button_Data_2Field;
            }
            set {
                this.button_Data_2Field = value;
                this.RaisePropertyChanged("Button_Data_2");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Button_Data_3", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=188)]
        public arrayType[] Button_Data_3
        {
            get {
                return this.button_Data_3Field;
            }
            set {
                this.button_Data_3Field = value;
                this.RaisePropertyChanged("Button_Data_3");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Button_Data_4", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=189)]
        public arrayType[] Button_Data_4
        {
            get {
                return this.button_Data_4Field;
            }
            set {
                this.button_Data_4Field = value;
                this.RaisePropertyChanged("Button_Data_4");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Button_Data_5", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=190)]
        public arrayType[] Button_Data_5
        {
            get {
                return this.button_Data_5Field;
            }
            set {
                this.button_Data_5Field = value;
                this.RaisePropertyChanged("Button_Data_5");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Button_Data_6", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=191)]
        public arrayType[] Button_Data_6
        {
            get {
                return this.button_Data_6Field;
            }
            set {
                this.button_Data_6Field = value;
                this.RaisePropertyChanged("Button_Data_6");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Button_Data_7", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=192)]
        public arrayType[] Button_Data_7
        {
            get {
                return this.button_Data_7Field;
            }
            set {
                this.button_Data_7Field = value;
                this.RaisePropertyChanged("Button_Data_7");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Data_List1", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=193)]
        public arrayType[] Data_List1
        {
            get {
                return this.data_List1Field;
            }
            set {
                this.data_List1Field = value;
                this.RaisePropertyChanged("Data_List1");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Data_Personal_List_Number", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=194)]
        public arrayType[] Data_Personal_List_Number
        {
            get {
                return this.data_Personal_List_NumberField;
            }
            set {
                this.data_Personal_List_NumberField = value;
                this.RaisePropertyChanged("Data_Personal_List_Number");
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
