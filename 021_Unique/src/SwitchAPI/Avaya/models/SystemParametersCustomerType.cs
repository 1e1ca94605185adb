using System.ComponentModel;

namespace Unique.SwitchAPI.Avaya.models
{
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://xml.avaya.com/sms")]
    public class SystemParametersCustomerType : INotifyPropertyChanged
    {
        private string g3_VersionField;

        private string locationField;

        private string platformField;

        private string rFA_Enterprise_System_ID_ESIDField;

        private string rFA_System_ID_SIDField;

        private string rFA_Module_ID_MIDField;

        private string platform_Maximum_PortsField;

        private string platform_Maximum_Ports_USEDField;

        private string platform_Maximum_Ports_LOWField;

        private string platform_Maximum_Ports_HIGHField;

        private string maximum_StationsField;

        private string maximum_Stations_USEDField;

        private string maximum_Stations_LOWField;

        private string maximum_Stations_HIGHField;

        private string maximum_XMOBILE_StationsField;

        private string maximum_XMOBILE_Stations_USEDField;

        private string maximum_XMOBILE_Stations_LOWField;

        private string maximum_XMOBILE_Stations_HIGHField;

        private string maximum_Off_PBX_Telephones_EC500Field;

        private string maximum_Off_PBX_Telephones_EC500_USEDField;

        private string maximum_Off_PBX_Telephones_EC500_LOWField;

        private string maximum_Off_PBX_Telephones_EC500_HIGHField;

        private string maximum_Off_PBX_Telephones_OPSField;

        private string maximum_Off_PBX_Telephones_OPS_USEDField;

        private string maximum_Off_PBX_Telephones_OPS_LOWField;

        private string maximum_Off_PBX_Telephones_OPS_HIGHField;

        private string maximum_Off_PBX_Telephones_SCCANField;

        private string maximum_Off_PBX_Telephones_SCCAN_USEDField;

        private string maximum_Off_PBX_Telephones_SCCAN_LOWField;

        private string maximum_Off_PBX_Telephones_SCCAN_HIGHField;

        private string maximum_Administered_H_323_TrunksField;

        private string maximum_Administered_H_323_Trunks_USEDField;

        private string maximum_Administered_H_323_Trunks_LOWField;

        private string maximum_Administered_H_323_Trunks_HIGHField;

        private string maximum_Concurrently_Registered_IP_StationsField;

        private string maximum_Concurrently_Registered_IP_Stations_USEDField;

        private string maximum_Concurrently_Registered_IP_Stations_LOWField;

        private string maximum_Concurrently_Registered_IP_Stations_HIGHField;

        private string maximum_Administered_Remote_Office_TrunksField;

        private string maximum_Administered_Remote_Office_Trunks_USEDField;

        private string maximum_Administered_Remote_Office_Trunks_LOWField;

        private string maximum_Administered_Remote_Office_Trunks_HIGHField;

        private string maximum_Concurrently_Registered_Remote_Office_StationsField;

        private string maximum_Concurrently_Registered_Remote_Office_Stations_USEDField;

        private string maximum_Concurrently_Registered_Remote_Office_Stations_LOWField;

        private string maximum_Concurrently_Registered_Remote_Office_Stations_HIGHField;

        private string maximum_Concurrently_Registered_IP_EConsField;

        private string maximum_Concurrently_Registered_IP_ECons_USEDField;

        private string maximum_Concurrently_Registered_IP_ECons_LOWField;

        private string maximum_Concurrently_Registered_IP_ECons_HIGHField;

        private string max_Concur_Registered_Unauthenticated_H_323_StationsField;

        private string max_Concur_Registered_Unauthenticated_H_323_Stations_USEDField;

        private string max_Concur_Registered_Unauthenticated_H_323_Stations_LOWField;

        private string max_Concur_Registered_Unauthenticated_H_323_Stations_HIGHField;

        private string maximum_Video_Capable_H_323_StationsField;

        private string maximum_Video_Capable_H_323_Stations_USEDField;

        private string maximum_Video_Capable_H_323_Stations_LOWField;

        private string maximum_Video_Capable_H_323_Stations_HIGHField;

        private string maximum_Video_Capable_IP_SoftphonesField;

        private string maximum_Video_Capable_IP_Softphones_USEDField;

        private string maximum_Video_Capable_IP_Softphones_LOWField;

        private string maximum_Video_Capable_IP_Softphones_HIGHField;

        private string maximum_Administered_SIP_TrunksField;

        private string maximum_Administered_SIP_Trunks_USEDField;

        private string maximum_Administered_SIP_Trunks_LOWField;

        private string maximum_Administered_SIP_Trunks_HIGHField;

        private string maximum_Number_Of_DS1_Boards_With_Echo_CancellationField;

        private string maximum_Number_Of_DS1_Boards_With_Echo_Cancellation_USEDField;

        private string maximum_Number_Of_DS1_Boards_With_Echo_Cancellation_LOWField;

        private string maximum_Number_Of_DS1_Boards_With_Echo_Cancellation_HIGHField;

        private string maximum_TN2501_VAL_BoardsField;

        private string maximum_TN2501_VAL_Boards_USEDField;

        private string maximum_TN2501_VAL_Boards_LOWField;

        private string maximum_TN2501_VAL_Boards_HIGHField;

        private string maximum_G250_G350_G700_VAL_SourcesField;

        private string maximum_G250_G350_G700_VAL_Sources_USEDField;

        private string maximum_G250_G350_G700_VAL_Sources_LOWField;

        private string maximum_G250_G350_G700_VAL_Sources_HIGHField;

        private string maximum_TN2602_Boards_With_80_VoIP_ChannelsField;

        private string maximum_TN2602_Boards_With_80_VoIP_Channels_USEDField;

        private string maximum_TN2602_Boards_With_80_VoIP_Channels_LOWField;

        private string maximum_TN2602_Boards_With_80_VoIP_Channels_HIGHField;

        private string maximum_TN2602_Boards_With_320_VoIP_ChannelsField;

        private string maximum_TN2602_Boards_With_320_VoIP_Channels_USEDField;

        private string maximum_TN2602_Boards_With_320_VoIP_Channels_LOWField;

        private string maximum_TN2602_Boards_With_320_VoIP_Channels_HIGHField;

        private string maximum_Number_Of_Expanded_Meet_me_Conference_PortsField;

        private string maximum_Number_Of_Expanded_Meet_me_Conference_Ports_USEDField;

        private string maximum_Number_Of_Expanded_Meet_me_Conference_Ports_LOWField;

        private string maximum_Number_Of_Expanded_Meet_me_Conference_Ports_HIGHField;

        private string abbreviated_Dialing_Enhanced_ListField;

        private string access_Security_Gateway_ASGField;

        private string analog_Trunk_Incoming_Call_IDField;

        private string a_D_Grp_Sys_List_Dialing_Start_At_01Field;

        private string answer_Supervision_by_Call_ClassifierField;

        private string aRSField;

        private string aRS_AAR_PartitioningField;

        private string aRS_AAR_Dialing_Without_FACField;

        private string aSAI_InterfaceField;

        private string aSAI_Link_Core_CapabilitiesField;

        private string aSAI_Proprietary_Adjunct_LinksField;

        private string aSAI_Link_Plus_CapabilitiesField;

        private string async_Transfer_Mode_ATM_PNCField;

        private string async_Transfer_Mode_ATM_TrunkingField;

        private string aTM_WAN_Spare_ProcessorField;

        private string aTMSField;

        private string attendant_VectoringField;

        private string audible_Message_WaitingField;

        private string authorization_CodesField;

        private string backup_Cluster_Automatic_TakeoverField;

        private string cAS_BranchField;

        private string cAS_MainField;

        private string change_COR_by_FACField;

        private string computer_Telephony_Adjunct_LinksField;

        private string cvg_Of_Calls_Redirected_Off_NetField;

        private string dCS_BasicField;

        private string dCS_Call_CoverageField;

        private string dCS_With_ReroutingField;

        private string dCS_GlobalField;

        private string digital_Loss_Plan_ModificationField;

        private string dS1_MSPField;

        private string dS1_Echo_CancellationField;

        private string emergency_Access_to_AttendantField;

        private string enable_dadmin_LoginField;

        private string enhanced_ConferencingField;

        private string enhanced_EC500Field;

        private string enterprise_Survivable_ServerField;

        private string enterprise_Wide_LicensingField;

        private string eSS_AdministrationField;

        private string extended_Cvg_Fwd_AdminField;

        private string external_Device_Alarm_AdminField;

        private string five_Port_Networks_Max_Per_MCCField;

        private string flexible_BillingField;

        private string forced_Entry_of_Account_CodesField;

        private string global_Call_ClassificationField;

        private string hospitality_BasicField;

        private string hospitality_G3V3_EnhancementsField;

        private string hospitality_Parameter_ReductionField;

        private string iP_TrunksField;

        private string iP_Attendant_ConsolesField;

        private string iP_StationsField;

        private string internet_Protocol_IP_PNCField;

        private string iSDN_Feature_PlusField;

        private string iSDN_Network_Call_RedirectionField;

        private string iSDN_BRI_TrunksField;

        private string iSDN_PRIField;

        private string local_Survivable_ProcessorField;

        private string malicious_Call_TraceField;

        private string media_Encryption_Over_IPField;

        private string mode_Code_For_Centralized_Voice_MailField;

        private string mode_Code_InterfaceField;

        private string multifrequency_SignalingField;

        private string multimedia_Appl_Server_Interface_MASIField;

        private string multimedia_Call_Handling_BasicField;

        private string multimedia_Call_Handling_EnhancedField;

        private string multimedia_IP_SIP_TrunkingField;

        private string multinational_LocationsField;

        private string multiple_Level_Precedence_And_PreemptionField;

        private string multiple_LocationsField;

        private string personal_Station_AccessField;

        private string no_License_Mode_DisabledField;

        private string posted_MessagesField;

        private string pNC_DuplicationField;

        private string port_Network_SupportField;

        private string premier_Business_PackageField;

        private string processor_And_System_MSPField;

        private string private_NetworkingField;

        private string processor_EthernetField;

        private string r9_5_CapabilitiesField;

        private string remote_OfficeField;

        private string restrict_Call_Forward_Off_NetField;

        private string secondary_Data_ModuleField;

        private string station_And_Trunk_MSPField;

        private string station_As_Virtual_ExtensionField;

        private string system_Management_Data_TransferField;

        private string tenant_PartitioningField;

        private string terminal_Trans_Init_TTIField;

        private string time_Of_Day_RoutingField;

        private string uniform_Dialing_PlanField;

        private string usage_Allocation_EnhancementsField;

        private string tN2501_VAL_Maximum_CapacityField;

        private string voice_Mail_Application_SupportField;

        private string wideband_SwitchingField;

        private string wirelessField;

        private string call_Center_ReleaseField;

        private string aCDField;

        private string bCMS_BasicField;

        private string bCMS_VuStats_Service_LevelField;

        private string bSR_Local_Treatment_For_IP_and_ISDNField;

        private string business_AdvocateField;

        private string call_Work_CodesField;

        private string dTMF_Feedback_Signals_For_VRUField;

        private string dynamic_AdvocateField;

        private string expert_Agent_Selection_EASField;

        private string eAS_PHDField;

        private string forced_ACD_CallsField;

        private string least_Occupied_AgentField;

        private string lookahead_Interflow_LAIField;

        private string multiple_Call_Handling_On_RequestField;

        private string multiple_Call_Handling_ForcedField;

        private string pASTE_Display_PBX_Data_On_PhoneField;

        private string reason_CodesField;

        private string service_Level_MaximizerField;

        private string service_Observing_BasicField;

        private string service_Observing_Remote_By_FACField;

        private string service_Observing_VDNsField;

        private string timed_ACWField;

        private string vectoring_BasicField;

        private string vectoring_PromptingField;

        private string vectoring_G3V4_EnhancedField;

        private string vectoring_3_0_EnhancedField;

        private string vectoring_ANI_II_Digits_RoutingField;

        private string vectoring_G3V4_Advanced_RoutingField;

        private string vectoring_CINFOField;

        private string vectoring_Best_Service_RoutingField;

        private string vectoring_HolidaysField;

        private string vectoring_VariablesField;

        private string vDN_Of_Origin_AnnouncementField;

        private string vDN_Return_DestinationField;

        private string vuStatsField;

        private string vuStats_G3V4_EnhancedField;

        private string logged_In_ACD_AgentsField;

        private string logged_In_ACD_Agents_USEDField;

        private string logged_In_ACD_Agents_LOWField;

        private string logged_In_ACD_Agents_HIGHField;

        private string logged_In_Advocate_AgentsField;

        private string logged_In_Advocate_Agents_USEDField;

        private string logged_In_Advocate_Agents_LOWField;

        private string logged_In_Advocate_Agents_HIGHField;

        private string logged_In_IP_Softphone_AgentsField;

        private string logged_In_IP_Softphone_Agents_USEDField;

        private string logged_In_IP_Softphone_Agents_LOWField;

        private string logged_In_IP_Softphone_Agents_HIGHField;

        private string basic_Call_SetupField;

        private string basic_Supplementary_ServicesField;

        private string centralized_AttendantField;

        private string interworking_With_DCSField;

        private string supplementary_Services_with_ReroutingField;

        private string transfer_into_QSIG_Voice_MailField;

        private string value_Added_VALUField;

        private string adjunct_Call_ControlField;

        private string adjunct_RoutingField;

        private string domain_ControlField;

        private string event_NotificationField;

        private string request_FeatureField;

        private string set_ValueField;

        private string answering_Machine_DetectionField;

        private string selective_ListeningField;

        private string switch_Classified_Outbound_CallsField;

        private string proprietary_ApplicationsField;

        private string cTI_StationsField;

        private string increased_Adjunct_Route_CapacityField;

        private string phantom_CallsField;

        private string agent_StatesField;

        private arrayType[] productIDField;

        private arrayType[] limitField;

        private arrayType[] usedField;

        private arrayType[] releaseField;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 0, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string G3_Version
        {
            get
            {
                return this.g3_VersionField;
            }
            set
            {
                this.g3_VersionField = value;
                this.RaisePropertyChanged("G3_Version");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 1, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Location
        {
            get
            {
                return this.locationField;
            }
            set
            {
                this.locationField = value;
                this.RaisePropertyChanged("Location");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 2, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Platform
        {
            get
            {
                return this.platformField;
            }
            set
            {
                this.platformField = value;
                this.RaisePropertyChanged("Platform");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 3, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string RFA_Enterprise_System_ID_ESID
        {
            get
            {
                return this.rFA_Enterprise_System_ID_ESIDField;
            }
            set
            {
                this.rFA_Enterprise_System_ID_ESIDField = value;
                this.RaisePropertyChanged("RFA_Enterprise_System_ID_ESID");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 4, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string RFA_System_ID_SID
        {
            get
            {
                return this.rFA_System_ID_SIDField;
            }
            set
            {
                this.rFA_System_ID_SIDField = value;
                this.RaisePropertyChanged("RFA_System_ID_SID");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 5, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string RFA_Module_ID_MID
        {
            get
            {
                return this.rFA_Module_ID_MIDField;
            }
            set
            {
                this.rFA_Module_ID_MIDField = value;
                this.RaisePropertyChanged("RFA_Module_ID_MID");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 6, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Platform_Maximum_Ports
        {
            get
            {
                return this.platform_Maximum_PortsField;
            }
            set
            {
                this.platform_Maximum_PortsField = value;
                this.RaisePropertyChanged("Platform_Maximum_Ports");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 7, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Platform_Maximum_Ports_USED
        {
            get
            {
                return this.platform_Maximum_Ports_USEDField;
            }
            set
            {
                this.platform_Maximum_Ports_USEDField = value;
                this.RaisePropertyChanged("Platform_Maximum_Ports_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 8, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Platform_Maximum_Ports_LOW
        {
            get
            {
                return this.platform_Maximum_Ports_LOWField;
            }
            set
            {
                this.platform_Maximum_Ports_LOWField = value;
                this.RaisePropertyChanged("Platform_Maximum_Ports_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 9, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Platform_Maximum_Ports_HIGH
        {
            get
            {
                return this.platform_Maximum_Ports_HIGHField;
            }
            set
            {
                this.platform_Maximum_Ports_HIGHField = value;
                this.RaisePropertyChanged("Platform_Maximum_Ports_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 10, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Stations
        {
            get
            {
                return this.maximum_StationsField;
            }
            set
            {
                this.maximum_StationsField = value;
                this.RaisePropertyChanged("Maximum_Stations");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 11, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Stations_USED
        {
            get
            {
                return this.maximum_Stations_USEDField;
            }
            set
            {
                this.maximum_Stations_USEDField = value;
                this.RaisePropertyChanged("Maximum_Stations_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 12, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Stations_LOW
        {
            get
            {
                return this.maximum_Stations_LOWField;
            }
            set
            {
                this.maximum_Stations_LOWField = value;
                this.RaisePropertyChanged("Maximum_Stations_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 13, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Stations_HIGH
        {
            get
            {
                return this.maximum_Stations_HIGHField;
            }
            set
            {
                this.maximum_Stations_HIGHField = value;
                this.RaisePropertyChanged("Maximum_Stations_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 14, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_XMOBILE_Stations
        {
            get
            {
                return this.maximum_XMOBILE_StationsField;
            }
            set
            {
                this.maximum_XMOBILE_StationsField = value;
                this.RaisePropertyChanged("Maximum_XMOBILE_Stations");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 15, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_XMOBILE_Stations_USED
        {
            get
            {
                return this.maximum_XMOBILE_Stations_USEDField;
            }
            set
            {
                this.maximum_XMOBILE_Stations_USEDField = value;
                this.RaisePropertyChanged("Maximum_XMOBILE_Stations_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 16, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_XMOBILE_Stations_LOW
        {
            get
            {
                return this.maximum_XMOBILE_Stations_LOWField;
            }
            set
            {
                this.maximum_XMOBILE_Stations_LOWField = value;
                this.RaisePropertyChanged("Maximum_XMOBILE_Stations_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 17, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_XMOBILE_Stations_HIGH
        {
            get
            {
                return this.maximum_XMOBILE_Stations_HIGHField;
            }
            set
            {
                this.maximum_XMOBILE_Stations_HIGHField = value;
                this.RaisePropertyChanged("Maximum_XMOBILE_Stations_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 18, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Off_PBX_Telephones_EC500
        {
            get
            {
                return this.maximum_Off_PBX_Telephones_EC500Field;
            }
            set
            {
                this.maximum_Off_PBX_Telephones_EC500Field = value;
                this.RaisePropertyChanged("Maximum_Off_PBX_Telephones_EC500");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 19, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Off_PBX_Telephones_EC500_USED
        {
            get
            {
                return this.maximum_Off_PBX_Telephones_EC500_USEDField;
            }
            set
            {
                this.maximum_Off_PBX_Telephones_EC500_USEDField = value;
                this.RaisePropertyChanged("Maximum_Off_PBX_Telephones_EC500_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 20, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Off_PBX_Telephones_EC500_LOW
        {
            get
            {
                return this.maximum_Off_PBX_Telephones_EC500_LOWField;
            }
            set
            {
                this.maximum_Off_PBX_Telephones_EC500_LOWField = value;
                this.RaisePropertyChanged("Maximum_Off_PBX_Telephones_EC500_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 21, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Off_PBX_Telephones_EC500_HIGH
        {
            get
            {
                return this.maximum_Off_PBX_Telephones_EC500_HIGHField;
            }
            set
            {
                this.maximum_Off_PBX_Telephones_EC500_HIGHField = value;
                this.RaisePropertyChanged("Maximum_Off_PBX_Telephones_EC500_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 22, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Off_PBX_Telephones_OPS
        {
            get
            {
                return this.maximum_Off_PBX_Telephones_OPSField;
            }
            set
            {
                this.maximum_Off_PBX_Telephones_OPSField = value;
                this.RaisePropertyChanged("Maximum_Off_PBX_Telephones_OPS");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 23, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Off_PBX_Telephones_OPS_USED
        {
            get
            {
                return this.maximum_Off_PBX_Telephones_OPS_USEDField;
            }
            set
            {
                this.maximum_Off_PBX_Telephones_OPS_USEDField = value;
                this.RaisePropertyChanged("Maximum_Off_PBX_Telephones_OPS_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 24, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Off_PBX_Telephones_OPS_LOW
        {
            get
            {
                return this.maximum_Off_PBX_Telephones_OPS_LOWField;
            }
            set
            {
                this.maximum_Off_PBX_Telephones_OPS_LOWField = value;
                this.RaisePropertyChanged("Maximum_Off_PBX_Telephones_OPS_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 25, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Off_PBX_Telephones_OPS_HIGH
        {
            get
            {
                return this.maximum_Off_PBX_Telephones_OPS_HIGHField;
            }
            set
            {
                this.maximum_Off_PBX_Telephones_OPS_HIGHField = value;
                this.RaisePropertyChanged("Maximum_Off_PBX_Telephones_OPS_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 26, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Off_PBX_Telephones_SCCAN
        {
            get
            {
                return this.maximum_Off_PBX_Telephones_SCCANField;
            }
            set
            {
                this.maximum_Off_PBX_Telephones_SCCANField = value;
                this.RaisePropertyChanged("Maximum_Off_PBX_Telephones_SCCAN");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 27, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Off_PBX_Telephones_SCCAN_USED
        {
            get
            {
                return this.maximum_Off_PBX_Telephones_SCCAN_USEDField;
            }
            set
            {
                this.maximum_Off_PBX_Telephones_SCCAN_USEDField = value;
                this.RaisePropertyChanged("Maximum_Off_PBX_Telephones_SCCAN_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 28, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Off_PBX_Telephones_SCCAN_LOW
        {
            get
            {
                return this.maximum_Off_PBX_Telephones_SCCAN_LOWField;
            }
            set
            {
                this.maximum_Off_PBX_Telephones_SCCAN_LOWField = value;
                this.RaisePropertyChanged("Maximum_Off_PBX_Telephones_SCCAN_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 29, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Off_PBX_Telephones_SCCAN_HIGH
        {
            get
            {
                return this.maximum_Off_PBX_Telephones_SCCAN_HIGHField;
            }
            set
            {
                this.maximum_Off_PBX_Telephones_SCCAN_HIGHField = value;
                this.RaisePropertyChanged("Maximum_Off_PBX_Telephones_SCCAN_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 30, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Administered_H_323_Trunks
        {
            get
            {
                return this.maximum_Administered_H_323_TrunksField;
            }
            set
            {
                this.maximum_Administered_H_323_TrunksField = value;
                this.RaisePropertyChanged("Maximum_Administered_H_323_Trunks");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 31, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Administered_H_323_Trunks_USED
        {
            get
            {
                return this.maximum_Administered_H_323_Trunks_USEDField;
            }
            set
            {
                this.maximum_Administered_H_323_Trunks_USEDField = value;
                this.RaisePropertyChanged("Maximum_Administered_H_323_Trunks_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 32, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Administered_H_323_Trunks_LOW
        {
            get
            {
                return this.maximum_Administered_H_323_Trunks_LOWField;
            }
            set
            {
                this.maximum_Administered_H_323_Trunks_LOWField = value;
                this.RaisePropertyChanged("Maximum_Administered_H_323_Trunks_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 33, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Administered_H_323_Trunks_HIGH
        {
            get
            {
                return this.maximum_Administered_H_323_Trunks_HIGHField;
            }
            set
            {
                this.maximum_Administered_H_323_Trunks_HIGHField = value;
                this.RaisePropertyChanged("Maximum_Administered_H_323_Trunks_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 34, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Concurrently_Registered_IP_Stations
        {
            get
            {
                return this.maximum_Concurrently_Registered_IP_StationsField;
            }
            set
            {
                this.maximum_Concurrently_Registered_IP_StationsField = value;
                this.RaisePropertyChanged("Maximum_Concurrently_Registered_IP_Stations");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 35, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Concurrently_Registered_IP_Stations_USED
        {
            get
            {
                return this.maximum_Concurrently_Registered_IP_Stations_USEDField;
            }
            set
            {
                this.maximum_Concurrently_Registered_IP_Stations_USEDField = value;
                this.RaisePropertyChanged("Maximum_Concurrently_Registered_IP_Stations_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 36, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Concurrently_Registered_IP_Stations_LOW
        {
            get
            {
                return this.maximum_Concurrently_Registered_IP_Stations_LOWField;
            }
            set
            {
                this.maximum_Concurrently_Registered_IP_Stations_LOWField = value;
                this.RaisePropertyChanged("Maximum_Concurrently_Registered_IP_Stations_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 37, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Concurrently_Registered_IP_Stations_HIGH
        {
            get
            {
                return this.maximum_Concurrently_Registered_IP_Stations_HIGHField;
            }
            set
            {
                this.maximum_Concurrently_Registered_IP_Stations_HIGHField = value;
                this.RaisePropertyChanged("Maximum_Concurrently_Registered_IP_Stations_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 38, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Administered_Remote_Office_Trunks
        {
            get
            {
                return this.maximum_Administered_Remote_Office_TrunksField;
            }
            set
            {
                this.maximum_Administered_Remote_Office_TrunksField = value;
                this.RaisePropertyChanged("Maximum_Administered_Remote_Office_Trunks");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 39, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Administered_Remote_Office_Trunks_USED
        {
            get
            {
                return this.maximum_Administered_Remote_Office_Trunks_USEDField;
            }
            set
            {
                this.maximum_Administered_Remote_Office_Trunks_USEDField = value;
                this.RaisePropertyChanged("Maximum_Administered_Remote_Office_Trunks_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 40, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Administered_Remote_Office_Trunks_LOW
        {
            get
            {
                return this.maximum_Administered_Remote_Office_Trunks_LOWField;
            }
            set
            {
                this.maximum_Administered_Remote_Office_Trunks_LOWField = value;
                this.RaisePropertyChanged("Maximum_Administered_Remote_Office_Trunks_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 41, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Administered_Remote_Office_Trunks_HIGH
        {
            get
            {
                return this.maximum_Administered_Remote_Office_Trunks_HIGHField;
            }
            set
            {
                this.maximum_Administered_Remote_Office_Trunks_HIGHField = value;
                this.RaisePropertyChanged("Maximum_Administered_Remote_Office_Trunks_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 42, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Concurrently_Registered_Remote_Office_Stations
        {
            get
            {
                return this.maximum_Concurrently_Registered_Remote_Office_StationsField;
            }
            set
            {
                this.maximum_Concurrently_Registered_Remote_Office_StationsField = value;
                this.RaisePropertyChanged("Maximum_Concurrently_Registered_Remote_Office_Stations");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 43, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Concurrently_Registered_Remote_Office_Stations_USED
        {
            get
            {
                return this.maximum_Concurrently_Registered_Remote_Office_Stations_USEDField;
            }
            set
            {
                this.maximum_Concurrently_Registered_Remote_Office_Stations_USEDField = value;
                this.RaisePropertyChanged("Maximum_Concurrently_Registered_Remote_Office_Stations_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 44, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Concurrently_Registered_Remote_Office_Stations_LOW
        {
            get
            {
                return this.maximum_Concurrently_Registered_Remote_Office_Stations_LOWField;
            }
            set
            {
                this.maximum_Concurrently_Registered_Remote_Office_Stations_LOWField = value;
                this.RaisePropertyChanged("Maximum_Concurrently_Registered_Remote_Office_Stations_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 45, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Concurrently_Registered_Remote_Office_Stations_HIGH
        {
            get
            {
                return this.maximum_Concurrently_Registered_Remote_Office_Stations_HIGHField;
            }
            set
            {
                this.maximum_Concurrently_Registered_Remote_Office_Stations_HIGHField = value;
                this.RaisePropertyChanged("Maximum_Concurrently_Registered_Remote_Office_Stations_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 46, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Concurrently_Registered_IP_ECons
        {
            get
            {
                return this.maximum_Concurrently_Registered_IP_EConsField;
            }
            set
            {
                this.maximum_Concurrently_Registered_IP_EConsField = value;
                this.RaisePropertyChanged("Maximum_Concurrently_Registered_IP_ECons");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 47, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Concurrently_Registered_IP_ECons_USED
        {
            get
            {
                return this.maximum_Concurrently_Registered_IP_ECons_USEDField;
            }
            set
            {
                this.maximum_Concurrently_Registered_IP_ECons_USEDField = value;
                this.RaisePropertyChanged("Maximum_Concurrently_Registered_IP_ECons_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 48, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Concurrently_Registered_IP_ECons_LOW
        {
            get
            {
                return this.maximum_Concurrently_Registered_IP_ECons_LOWField;
            }
            set
            {
                this.maximum_Concurrently_Registered_IP_ECons_LOWField = value;
                this.RaisePropertyChanged("Maximum_Concurrently_Registered_IP_ECons_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 49, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Concurrently_Registered_IP_ECons_HIGH
        {
            get
            {
                return this.maximum_Concurrently_Registered_IP_ECons_HIGHField;
            }
            set
            {
                this.maximum_Concurrently_Registered_IP_ECons_HIGHField = value;
                this.RaisePropertyChanged("Maximum_Concurrently_Registered_IP_ECons_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 50, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Max_Concur_Registered_Unauthenticated_H_323_Stations
        {
            get
            {
                return this.max_Concur_Registered_Unauthenticated_H_323_StationsField;
            }
            set
            {
                this.max_Concur_Registered_Unauthenticated_H_323_StationsField = value;
                this.RaisePropertyChanged("Max_Concur_Registered_Unauthenticated_H_323_Stations");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 51, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Max_Concur_Registered_Unauthenticated_H_323_Stations_USED
        {
            get
            {
                return this.max_Concur_Registered_Unauthenticated_H_323_Stations_USEDField;
            }
            set
            {
                this.max_Concur_Registered_Unauthenticated_H_323_Stations_USEDField = value;
                this.RaisePropertyChanged("Max_Concur_Registered_Unauthenticated_H_323_Stations_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 52, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Max_Concur_Registered_Unauthenticated_H_323_Stations_LOW
        {
            get
            {
                return this.max_Concur_Registered_Unauthenticated_H_323_Stations_LOWField;
            }
            set
            {
                this.max_Concur_Registered_Unauthenticated_H_323_Stations_LOWField = value;
                this.RaisePropertyChanged("Max_Concur_Registered_Unauthenticated_H_323_Stations_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 53, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Max_Concur_Registered_Unauthenticated_H_323_Stations_HIGH
        {
            get
            {
                return this.max_Concur_Registered_Unauthenticated_H_323_Stations_HIGHField;
            }
            set
            {
                this.max_Concur_Registered_Unauthenticated_H_323_Stations_HIGHField = value;
                this.RaisePropertyChanged("Max_Concur_Registered_Unauthenticated_H_323_Stations_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 54, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Video_Capable_H_323_Stations
        {
            get
            {
                return this.maximum_Video_Capable_H_323_StationsField;
            }
            set
            {
                this.maximum_Video_Capable_H_323_StationsField = value;
                this.RaisePropertyChanged("Maximum_Video_Capable_H_323_Stations");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 55, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Video_Capable_H_323_Stations_USED
        {
            get
            {
                return this.maximum_Video_Capable_H_323_Stations_USEDField;
            }
            set
            {
                this.maximum_Video_Capable_H_323_Stations_USEDField = value;
                this.RaisePropertyChanged("Maximum_Video_Capable_H_323_Stations_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 56, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Video_Capable_H_323_Stations_LOW
        {
            get
            {
                return this.maximum_Video_Capable_H_323_Stations_LOWField;
            }
            set
            {
                this.maximum_Video_Capable_H_323_Stations_LOWField = value;
                this.RaisePropertyChanged("Maximum_Video_Capable_H_323_Stations_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 57, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Video_Capable_H_323_Stations_HIGH
        {
            get
            {
                return this.maximum_Video_Capable_H_323_Stations_HIGHField;
            }
            set
            {
                this.maximum_Video_Capable_H_323_Stations_HIGHField = value;
                this.RaisePropertyChanged("Maximum_Video_Capable_H_323_Stations_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 58, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Video_Capable_IP_Softphones
        {
            get
            {
                return this.maximum_Video_Capable_IP_SoftphonesField;
            }
            set
            {
                this.maximum_Video_Capable_IP_SoftphonesField = value;
                this.RaisePropertyChanged("Maximum_Video_Capable_IP_Softphones");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 59, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Video_Capable_IP_Softphones_USED
        {
            get
            {
                return this.maximum_Video_Capable_IP_Softphones_USEDField;
            }
            set
            {
                this.maximum_Video_Capable_IP_Softphones_USEDField = value;
                this.RaisePropertyChanged("Maximum_Video_Capable_IP_Softphones_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 60, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Video_Capable_IP_Softphones_LOW
        {
            get
            {
                return this.maximum_Video_Capable_IP_Softphones_LOWField;
            }
            set
            {
                this.maximum_Video_Capable_IP_Softphones_LOWField = value;
                this.RaisePropertyChanged("Maximum_Video_Capable_IP_Softphones_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 61, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Video_Capable_IP_Softphones_HIGH
        {
            get
            {
                return this.maximum_Video_Capable_IP_Softphones_HIGHField;
            }
            set
            {
                this.maximum_Video_Capable_IP_Softphones_HIGHField = value;
                this.RaisePropertyChanged("Maximum_Video_Capable_IP_Softphones_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 62, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Administered_SIP_Trunks
        {
            get
            {
                return this.maximum_Administered_SIP_TrunksField;
            }
            set
            {
                this.maximum_Administered_SIP_TrunksField = value;
                this.RaisePropertyChanged("Maximum_Administered_SIP_Trunks");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 63, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Administered_SIP_Trunks_USED
        {
            get
            {
                return this.maximum_Administered_SIP_Trunks_USEDField;
            }
            set
            {
                this.maximum_Administered_SIP_Trunks_USEDField = value;
                this.RaisePropertyChanged("Maximum_Administered_SIP_Trunks_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 64, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Administered_SIP_Trunks_LOW
        {
            get
            {
                return this.maximum_Administered_SIP_Trunks_LOWField;
            }
            set
            {
                this.maximum_Administered_SIP_Trunks_LOWField = value;
                this.RaisePropertyChanged("Maximum_Administered_SIP_Trunks_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 65, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Administered_SIP_Trunks_HIGH
        {
            get
            {
                return this.maximum_Administered_SIP_Trunks_HIGHField;
            }
            set
            {
                this.maximum_Administered_SIP_Trunks_HIGHField = value;
                this.RaisePropertyChanged("Maximum_Administered_SIP_Trunks_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 66, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Number_Of_DS1_Boards_With_Echo_Cancellation
        {
            get
            {
                return this.maximum_Number_Of_DS1_Boards_With_Echo_CancellationField;
            }
            set
            {
                this.maximum_Number_Of_DS1_Boards_With_Echo_CancellationField = value;
                this.RaisePropertyChanged("Maximum_Number_Of_DS1_Boards_With_Echo_Cancellation");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 67, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Number_Of_DS1_Boards_With_Echo_Cancellation_USED
        {
            get
            {
                return this.maximum_Number_Of_DS1_Boards_With_Echo_Cancellation_USEDField;
            }
            set
            {
                this.maximum_Number_Of_DS1_Boards_With_Echo_Cancellation_USEDField = value;
                this.RaisePropertyChanged("Maximum_Number_Of_DS1_Boards_With_Echo_Cancellation_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 68, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Number_Of_DS1_Boards_With_Echo_Cancellation_LOW
        {
            get
            {
                return this.maximum_Number_Of_DS1_Boards_With_Echo_Cancellation_LOWField;
            }
            set
            {
                this.maximum_Number_Of_DS1_Boards_With_Echo_Cancellation_LOWField = value;
                this.RaisePropertyChanged("Maximum_Number_Of_DS1_Boards_With_Echo_Cancellation_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 69, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Number_Of_DS1_Boards_With_Echo_Cancellation_HIGH
        {
            get
            {
                return this.maximum_Number_Of_DS1_Boards_With_Echo_Cancellation_HIGHField;
            }
            set
            {
                this.maximum_Number_Of_DS1_Boards_With_Echo_Cancellation_HIGHField = value;
                this.RaisePropertyChanged("Maximum_Number_Of_DS1_Boards_With_Echo_Cancellation_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 70, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_TN2501_VAL_Boards
        {
            get
            {
                return this.maximum_TN2501_VAL_BoardsField;
            }
            set
            {
                this.maximum_TN2501_VAL_BoardsField = value;
                this.RaisePropertyChanged("Maximum_TN2501_VAL_Boards");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 71, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_TN2501_VAL_Boards_USED
        {
            get
            {
                return this.maximum_TN2501_VAL_Boards_USEDField;
            }
            set
            {
                this.maximum_TN2501_VAL_Boards_USEDField = value;
                this.RaisePropertyChanged("Maximum_TN2501_VAL_Boards_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 72, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_TN2501_VAL_Boards_LOW
        {
            get
            {
                return this.maximum_TN2501_VAL_Boards_LOWField;
            }
            set
            {
                this.maximum_TN2501_VAL_Boards_LOWField = value;
                this.RaisePropertyChanged("Maximum_TN2501_VAL_Boards_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 73, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_TN2501_VAL_Boards_HIGH
        {
            get
            {
                return this.maximum_TN2501_VAL_Boards_HIGHField;
            }
            set
            {
                this.maximum_TN2501_VAL_Boards_HIGHField = value;
                this.RaisePropertyChanged("Maximum_TN2501_VAL_Boards_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 74, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_G250_G350_G700_VAL_Sources
        {
            get
            {
                return this.maximum_G250_G350_G700_VAL_SourcesField;
            }
            set
            {
                this.maximum_G250_G350_G700_VAL_SourcesField = value;
                this.RaisePropertyChanged("Maximum_G250_G350_G700_VAL_Sources");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 75, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_G250_G350_G700_VAL_Sources_USED
        {
            get
            {
                return this.maximum_G250_G350_G700_VAL_Sources_USEDField;
            }
            set
            {
                this.maximum_G250_G350_G700_VAL_Sources_USEDField = value;
                this.RaisePropertyChanged("Maximum_G250_G350_G700_VAL_Sources_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 76, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_G250_G350_G700_VAL_Sources_LOW
        {
            get
            {
                return this.maximum_G250_G350_G700_VAL_Sources_LOWField;
            }
            set
            {
                this.maximum_G250_G350_G700_VAL_Sources_LOWField = value;
                this.RaisePropertyChanged("Maximum_G250_G350_G700_VAL_Sources_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 77, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_G250_G350_G700_VAL_Sources_HIGH
        {
            get
            {
                return this.maximum_G250_G350_G700_VAL_Sources_HIGHField;
            }
            set
            {
                this.maximum_G250_G350_G700_VAL_Sources_HIGHField = value;
                this.RaisePropertyChanged("Maximum_G250_G350_G700_VAL_Sources_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 78, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_TN2602_Boards_With_80_VoIP_Channels
        {
            get
            {
                return this.maximum_TN2602_Boards_With_80_VoIP_ChannelsField;
            }
            set
            {
                this.maximum_TN2602_Boards_With_80_VoIP_ChannelsField = value;
                this.RaisePropertyChanged("Maximum_TN2602_Boards_With_80_VoIP_Channels");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 79, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_TN2602_Boards_With_80_VoIP_Channels_USED
        {
            get
            {
                return this.maximum_TN2602_Boards_With_80_VoIP_Channels_USEDField;
            }
            set
            {
                this.maximum_TN2602_Boards_With_80_VoIP_Channels_USEDField = value;
                this.RaisePropertyChanged("Maximum_TN2602_Boards_With_80_VoIP_Channels_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 80, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_TN2602_Boards_With_80_VoIP_Channels_LOW
        {
            get
            {
                return this.maximum_TN2602_Boards_With_80_VoIP_Channels_LOWField;
            }
            set
            {
                this.maximum_TN2602_Boards_With_80_VoIP_Channels_LOWField = value;
                this.RaisePropertyChanged("Maximum_TN2602_Boards_With_80_VoIP_Channels_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 81, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_TN2602_Boards_With_80_VoIP_Channels_HIGH
        {
            get
            {
                return this.maximum_TN2602_Boards_With_80_VoIP_Channels_HIGHField;
            }
            set
            {
                this.maximum_TN2602_Boards_With_80_VoIP_Channels_HIGHField = value;
                this.RaisePropertyChanged("Maximum_TN2602_Boards_With_80_VoIP_Channels_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 82, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_TN2602_Boards_With_320_VoIP_Channels
        {
            get
            {
                return this.maximum_TN2602_Boards_With_320_VoIP_ChannelsField;
            }
            set
            {
                this.maximum_TN2602_Boards_With_320_VoIP_ChannelsField = value;
                this.RaisePropertyChanged("Maximum_TN2602_Boards_With_320_VoIP_Channels");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 83, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_TN2602_Boards_With_320_VoIP_Channels_USED
        {
            get
            {
                return this.maximum_TN2602_Boards_With_320_VoIP_Channels_USEDField;
            }
            set
            {
                this.maximum_TN2602_Boards_With_320_VoIP_Channels_USEDField = value;
                this.RaisePropertyChanged("Maximum_TN2602_Boards_With_320_VoIP_Channels_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 84, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_TN2602_Boards_With_320_VoIP_Channels_LOW
        {
            get
            {
                return this.maximum_TN2602_Boards_With_320_VoIP_Channels_LOWField;
            }
            set
            {
                this.maximum_TN2602_Boards_With_320_VoIP_Channels_LOWField = value;
                this.RaisePropertyChanged("Maximum_TN2602_Boards_With_320_VoIP_Channels_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 85, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_TN2602_Boards_With_320_VoIP_Channels_HIGH
        {
            get
            {
                return this.maximum_TN2602_Boards_With_320_VoIP_Channels_HIGHField;
            }
            set
            {
                this.maximum_TN2602_Boards_With_320_VoIP_Channels_HIGHField = value;
                this.RaisePropertyChanged("Maximum_TN2602_Boards_With_320_VoIP_Channels_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 86, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Number_Of_Expanded_Meet_me_Conference_Ports
        {
            get
            {
                return this.maximum_Number_Of_Expanded_Meet_me_Conference_PortsField;
            }
            set
            {
                this.maximum_Number_Of_Expanded_Meet_me_Conference_PortsField = value;
                this.RaisePropertyChanged("Maximum_Number_Of_Expanded_Meet_me_Conference_Ports");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 87, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Number_Of_Expanded_Meet_me_Conference_Ports_USED
        {
            get
            {
                return this.maximum_Number_Of_Expanded_Meet_me_Conference_Ports_USEDField;
            }
            set
            {
                this.maximum_Number_Of_Expanded_Meet_me_Conference_Ports_USEDField = value;
                this.RaisePropertyChanged("Maximum_Number_Of_Expanded_Meet_me_Conference_Ports_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 88, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Number_Of_Expanded_Meet_me_Conference_Ports_LOW
        {
            get
            {
                return this.maximum_Number_Of_Expanded_Meet_me_Conference_Ports_LOWField;
            }
            set
            {
                this.maximum_Number_Of_Expanded_Meet_me_Conference_Ports_LOWField = value;
                this.RaisePropertyChanged("Maximum_Number_Of_Expanded_Meet_me_Conference_Ports_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 89, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Maximum_Number_Of_Expanded_Meet_me_Conference_Ports_HIGH
        {
            get
            {
                return this.maximum_Number_Of_Expanded_Meet_me_Conference_Ports_HIGHField;
            }
            set
            {
                this.maximum_Number_Of_Expanded_Meet_me_Conference_Ports_HIGHField = value;
                this.RaisePropertyChanged("Maximum_Number_Of_Expanded_Meet_me_Conference_Ports_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 90, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Abbreviated_Dialing_Enhanced_List
        {
            get
            {
                return this.abbreviated_Dialing_Enhanced_ListField;
            }
            set
            {
                this.abbreviated_Dialing_Enhanced_ListField = value;
                this.RaisePropertyChanged("Abbreviated_Dialing_Enhanced_List");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 91, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Access_Security_Gateway_ASG
        {
            get
            {
                return this.access_Security_Gateway_ASGField;
            }
            set
            {
                this.access_Security_Gateway_ASGField = value;
                this.RaisePropertyChanged("Access_Security_Gateway_ASG");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 92, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Analog_Trunk_Incoming_Call_ID
        {
            get
            {
                return this.analog_Trunk_Incoming_Call_IDField;
            }
            set
            {
                this.analog_Trunk_Incoming_Call_IDField = value;
                this.RaisePropertyChanged("Analog_Trunk_Incoming_Call_ID");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 93, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string A_D_Grp_Sys_List_Dialing_Start_At_01
        {
            get
            {
                return this.a_D_Grp_Sys_List_Dialing_Start_At_01Field;
            }
            set
            {
                this.a_D_Grp_Sys_List_Dialing_Start_At_01Field = value;
                this.RaisePropertyChanged("A_D_Grp_Sys_List_Dialing_Start_At_01");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 94, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Answer_Supervision_by_Call_Classifier
        {
            get
            {
                return this.answer_Supervision_by_Call_ClassifierField;
            }
            set
            {
                this.answer_Supervision_by_Call_ClassifierField = value;
                this.RaisePropertyChanged("Answer_Supervision_by_Call_Classifier");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 95, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ARS
        {
            get
            {
                return this.aRSField;
            }
            set
            {
                this.aRSField = value;
                this.RaisePropertyChanged("ARS");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 96, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ARS_AAR_Partitioning
        {
            get
            {
                return this.aRS_AAR_PartitioningField;
            }
            set
            {
                this.aRS_AAR_PartitioningField = value;
                this.RaisePropertyChanged("ARS_AAR_Partitioning");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 97, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ARS_AAR_Dialing_Without_FAC
        {
            get
            {
                return this.aRS_AAR_Dialing_Without_FACField;
            }
            set
            {
                this.aRS_AAR_Dialing_Without_FACField = value;
                this.RaisePropertyChanged("ARS_AAR_Dialing_Without_FAC");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 98, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ASAI_Interface
        {
            get
            {
                return this.aSAI_InterfaceField;
            }
            set
            {
                this.aSAI_InterfaceField = value;
                this.RaisePropertyChanged("ASAI_Interface");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 99, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ASAI_Link_Core_Capabilities
        {
            get
            {
                return this.aSAI_Link_Core_CapabilitiesField;
            }
            set
            {
                this.aSAI_Link_Core_CapabilitiesField = value;
                this.RaisePropertyChanged("ASAI_Link_Core_Capabilities");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 100, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ASAI_Proprietary_Adjunct_Links
        {
            get
            {
                return this.aSAI_Proprietary_Adjunct_LinksField;
            }
            set
            {
                this.aSAI_Proprietary_Adjunct_LinksField = value;
                this.RaisePropertyChanged("ASAI_Proprietary_Adjunct_Links");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 101, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ASAI_Link_Plus_Capabilities
        {
            get
            {
                return this.aSAI_Link_Plus_CapabilitiesField;
            }
            set
            {
                this.aSAI_Link_Plus_CapabilitiesField = value;
                this.RaisePropertyChanged("ASAI_Link_Plus_Capabilities");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 102, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Async_Transfer_Mode_ATM_PNC
        {
            get
            {
                return this.async_Transfer_Mode_ATM_PNCField;
            }
            set
            {
                this.async_Transfer_Mode_ATM_PNCField = value;
                this.RaisePropertyChanged("Async_Transfer_Mode_ATM_PNC");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 103, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Async_Transfer_Mode_ATM_Trunking
        {
            get
            {
                return this.async_Transfer_Mode_ATM_TrunkingField;
            }
            set
            {
                this.async_Transfer_Mode_ATM_TrunkingField = value;
                this.RaisePropertyChanged("Async_Transfer_Mode_ATM_Trunking");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 104, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ATM_WAN_Spare_Processor
        {
            get
            {
                return this.aTM_WAN_Spare_ProcessorField;
            }
            set
            {
                this.aTM_WAN_Spare_ProcessorField = value;
                this.RaisePropertyChanged("ATM_WAN_Spare_Processor");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 105, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ATMS
        {
            get
            {
                return this.aTMSField;
            }
            set
            {
                this.aTMSField = value;
                this.RaisePropertyChanged("ATMS");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 106, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Attendant_Vectoring
        {
            get
            {
                return this.attendant_VectoringField;
            }
            set
            {
                this.attendant_VectoringField = value;
                this.RaisePropertyChanged("Attendant_Vectoring");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 107, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Audible_Message_Waiting
        {
            get
            {
                return this.audible_Message_WaitingField;
            }
            set
            {
                this.audible_Message_WaitingField = value;
                this.RaisePropertyChanged("Audible_Message_Waiting");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 108, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Authorization_Codes
        {
            get
            {
                return this.authorization_CodesField;
            }
            set
            {
                this.authorization_CodesField = value;
                this.RaisePropertyChanged("Authorization_Codes");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 109, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Backup_Cluster_Automatic_Takeover
        {
            get
            {
                return this.backup_Cluster_Automatic_TakeoverField;
            }
            set
            {
                this.backup_Cluster_Automatic_TakeoverField = value;
                this.RaisePropertyChanged("Backup_Cluster_Automatic_Takeover");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 110, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string CAS_Branch
        {
            get
            {
                return this.cAS_BranchField;
            }
            set
            {
                this.cAS_BranchField = value;
                this.RaisePropertyChanged("CAS_Branch");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 111, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string CAS_Main
        {
            get
            {
                return this.cAS_MainField;
            }
            set
            {
                this.cAS_MainField = value;
                this.RaisePropertyChanged("CAS_Main");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 112, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Change_COR_by_FAC
        {
            get
            {
                return this.change_COR_by_FACField;
            }
            set
            {
                this.change_COR_by_FACField = value;
                this.RaisePropertyChanged("Change_COR_by_FAC");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 113, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Computer_Telephony_Adjunct_Links
        {
            get
            {
                return this.computer_Telephony_Adjunct_LinksField;
            }
            set
            {
                this.computer_Telephony_Adjunct_LinksField = value;
                this.RaisePropertyChanged("Computer_Telephony_Adjunct_Links");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 114, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Cvg_Of_Calls_Redirected_Off_Net
        {
            get
            {
                return this.cvg_Of_Calls_Redirected_Off_NetField;
            }
            set
            {
                this.cvg_Of_Calls_Redirected_Off_NetField = value;
                this.RaisePropertyChanged("Cvg_Of_Calls_Redirected_Off_Net");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 115, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DCS_Basic
        {
            get
            {
                return this.dCS_BasicField;
            }
            set
            {
                this.dCS_BasicField = value;
                this.RaisePropertyChanged("DCS_Basic");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 116, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DCS_Call_Coverage
        {
            get
            {
                return this.dCS_Call_CoverageField;
            }
            set
            {
                this.dCS_Call_CoverageField = value;
                this.RaisePropertyChanged("DCS_Call_Coverage");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 117, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DCS_With_Rerouting
        {
            get
            {
                return this.dCS_With_ReroutingField;
            }
            set
            {
                this.dCS_With_ReroutingField = value;
                this.RaisePropertyChanged("DCS_With_Rerouting");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 118, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DCS_Global
        {
            get
            {
                return this.dCS_GlobalField;
            }
            set
            {
                this.dCS_GlobalField = value;
                this.RaisePropertyChanged("DCS_Global");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 119, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Digital_Loss_Plan_Modification
        {
            get
            {
                return this.digital_Loss_Plan_ModificationField;
            }
            set
            {
                this.digital_Loss_Plan_ModificationField = value;
                this.RaisePropertyChanged("Digital_Loss_Plan_Modification");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 120, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DS1_MSP
        {
            get
            {
                return this.dS1_MSPField;
            }
            set
            {
                this.dS1_MSPField = value;
                this.RaisePropertyChanged("DS1_MSP");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 121, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DS1_Echo_Cancellation
        {
            get
            {
                return this.dS1_Echo_CancellationField;
            }
            set
            {
                this.dS1_Echo_CancellationField = value;
                this.RaisePropertyChanged("DS1_Echo_Cancellation");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 122, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Emergency_Access_to_Attendant
        {
            get
            {
                return this.emergency_Access_to_AttendantField;
            }
            set
            {
                this.emergency_Access_to_AttendantField = value;
                this.RaisePropertyChanged("Emergency_Access_to_Attendant");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 123, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Enable_dadmin_Login
        {
            get
            {
                return this.enable_dadmin_LoginField;
            }
            set
            {
                this.enable_dadmin_LoginField = value;
                this.RaisePropertyChanged("Enable_dadmin_Login");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 124, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Enhanced_Conferencing
        {
            get
            {
                return this.enhanced_ConferencingField;
            }
            set
            {
                this.enhanced_ConferencingField = value;
                this.RaisePropertyChanged("Enhanced_Conferencing");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 125, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Enhanced_EC500
        {
            get
            {
                return this.enhanced_EC500Field;
            }
            set
            {
                this.enhanced_EC500Field = value;
                this.RaisePropertyChanged("Enhanced_EC500");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 126, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Enterprise_Survivable_Server
        {
            get
            {
                return this.enterprise_Survivable_ServerField;
            }
            set
            {
                this.enterprise_Survivable_ServerField = value;
                this.RaisePropertyChanged("Enterprise_Survivable_Server");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 127, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Enterprise_Wide_Licensing
        {
            get
            {
                return this.enterprise_Wide_LicensingField;
            }
            set
            {
                this.enterprise_Wide_LicensingField = value;
                this.RaisePropertyChanged("Enterprise_Wide_Licensing");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 128, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ESS_Administration
        {
            get
            {
                return this.eSS_AdministrationField;
            }
            set
            {
                this.eSS_AdministrationField = value;
                this.RaisePropertyChanged("ESS_Administration");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 129, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Extended_Cvg_Fwd_Admin
        {
            get
            {
                return this.extended_Cvg_Fwd_AdminField;
            }
            set
            {
                this.extended_Cvg_Fwd_AdminField = value;
                this.RaisePropertyChanged("Extended_Cvg_Fwd_Admin");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 130, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string External_Device_Alarm_Admin
        {
            get
            {
                return this.external_Device_Alarm_AdminField;
            }
            set
            {
                this.external_Device_Alarm_AdminField = value;
                this.RaisePropertyChanged("External_Device_Alarm_Admin");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 131, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Five_Port_Networks_Max_Per_MCC
        {
            get
            {
                return this.five_Port_Networks_Max_Per_MCCField;
            }
            set
            {
                this.five_Port_Networks_Max_Per_MCCField = value;
                this.RaisePropertyChanged("Five_Port_Networks_Max_Per_MCC");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 132, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Flexible_Billing
        {
            get
            {
                return this.flexible_BillingField;
            }
            set
            {
                this.flexible_BillingField = value;
                this.RaisePropertyChanged("Flexible_Billing");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 133, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Forced_Entry_of_Account_Codes
        {
            get
            {
                return this.forced_Entry_of_Account_CodesField;
            }
            set
            {
                this.forced_Entry_of_Account_CodesField = value;
                this.RaisePropertyChanged("Forced_Entry_of_Account_Codes");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 134, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Global_Call_Classification
        {
            get
            {
                return this.global_Call_ClassificationField;
            }
            set
            {
                this.global_Call_ClassificationField = value;
                this.RaisePropertyChanged("Global_Call_Classification");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 135, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Hospitality_Basic
        {
            get
            {
                return this.hospitality_BasicField;
            }
            set
            {
                this.hospitality_BasicField = value;
                this.RaisePropertyChanged("Hospitality_Basic");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 136, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Hospitality_G3V3_Enhancements
        {
            get
            {
                return this.hospitality_G3V3_EnhancementsField;
            }
            set
            {
                this.hospitality_G3V3_EnhancementsField = value;
                this.RaisePropertyChanged("Hospitality_G3V3_Enhancements");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 137, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Hospitality_Parameter_Reduction
        {
            get
            {
                return this.hospitality_Parameter_ReductionField;
            }
            set
            {
                this.hospitality_Parameter_ReductionField = value;
                this.RaisePropertyChanged("Hospitality_Parameter_Reduction");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 138, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string IP_Trunks
        {
            get
            {
                return this.iP_TrunksField;
            }
            set
            {
                this.iP_TrunksField = value;
                this.RaisePropertyChanged("IP_Trunks");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 139, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string IP_Attendant_Consoles
        {
            get
            {
                return this.iP_Attendant_ConsolesField;
            }
            set
            {
                this.iP_Attendant_ConsolesField = value;
                this.RaisePropertyChanged("IP_Attendant_Consoles");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 140, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string IP_Stations
        {
            get
            {
                return this.iP_StationsField;
            }
            set
            {
                this.iP_StationsField = value;
                this.RaisePropertyChanged("IP_Stations");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 141, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Internet_Protocol_IP_PNC
        {
            get
            {
                return this.internet_Protocol_IP_PNCField;
            }
            set
            {
                this.internet_Protocol_IP_PNCField = value;
                this.RaisePropertyChanged("Internet_Protocol_IP_PNC");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 142, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ISDN_Feature_Plus
        {
            get
            {
                return this.iSDN_Feature_PlusField;
            }
            set
            {
                this.iSDN_Feature_PlusField = value;
                this.RaisePropertyChanged("ISDN_Feature_Plus");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 143, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ISDN_Network_Call_Redirection
        {
            get
            {
                return this.iSDN_Network_Call_RedirectionField;
            }
            set
            {
                this.iSDN_Network_Call_RedirectionField = value;
                this.RaisePropertyChanged("ISDN_Network_Call_Redirection");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 144, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ISDN_BRI_Trunks
        {
            get
            {
                return this.iSDN_BRI_TrunksField;
            }
            set
            {
                this.iSDN_BRI_TrunksField = value;
                this.RaisePropertyChanged("ISDN_BRI_Trunks");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 145, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ISDN_PRI
        {
            get
            {
                return this.iSDN_PRIField;
            }
            set
            {
                this.iSDN_PRIField = value;
                this.RaisePropertyChanged("ISDN_PRI");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 146, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Local_Survivable_Processor
        {
            get
            {
                return this.local_Survivable_ProcessorField;
            }
            set
            {
                this.local_Survivable_ProcessorField = value;
                this.RaisePropertyChanged("Local_Survivable_Processor");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 147, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Malicious_Call_Trace
        {
            get
            {
                return this.malicious_Call_TraceField;
            }
            set
            {
                this.malicious_Call_TraceField = value;
                this.RaisePropertyChanged("Malicious_Call_Trace");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 148, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Media_Encryption_Over_IP
        {
            get
            {
                return this.media_Encryption_Over_IPField;
            }
            set
            {
                this.media_Encryption_Over_IPField = value;
                this.RaisePropertyChanged("Media_Encryption_Over_IP");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 149, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Mode_Code_For_Centralized_Voice_Mail
        {
            get
            {
                return this.mode_Code_For_Centralized_Voice_MailField;
            }
            set
            {
                this.mode_Code_For_Centralized_Voice_MailField = value;
                this.RaisePropertyChanged("Mode_Code_For_Centralized_Voice_Mail");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 150, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Mode_Code_Interface
        {
            get
            {
                return this.mode_Code_InterfaceField;
            }
            set
            {
                this.mode_Code_InterfaceField = value;
                this.RaisePropertyChanged("Mode_Code_Interface");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 151, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Multifrequency_Signaling
        {
            get
            {
                return this.multifrequency_SignalingField;
            }
            set
            {
                this.multifrequency_SignalingField = value;
                this.RaisePropertyChanged("Multifrequency_Signaling");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 152, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Multimedia_Appl_Server_Interface_MASI
        {
            get
            {
                return this.multimedia_Appl_Server_Interface_MASIField;
            }
            set
            {
                this.multimedia_Appl_Server_Interface_MASIField = value;
                this.RaisePropertyChanged("Multimedia_Appl_Server_Interface_MASI");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 153, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Multimedia_Call_Handling_Basic
        {
            get
            {
                return this.multimedia_Call_Handling_BasicField;
            }
            set
            {
                this.multimedia_Call_Handling_BasicField = value;
                this.RaisePropertyChanged("Multimedia_Call_Handling_Basic");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 154, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Multimedia_Call_Handling_Enhanced
        {
            get
            {
                return this.multimedia_Call_Handling_EnhancedField;
            }
            set
            {
                this.multimedia_Call_Handling_EnhancedField = value;
                this.RaisePropertyChanged("Multimedia_Call_Handling_Enhanced");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 155, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Multimedia_IP_SIP_Trunking
        {
            get
            {
                return this.multimedia_IP_SIP_TrunkingField;
            }
            set
            {
                this.multimedia_IP_SIP_TrunkingField = value;
                this.RaisePropertyChanged("Multimedia_IP_SIP_Trunking");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 156, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Multinational_Locations
        {
            get
            {
                return this.multinational_LocationsField;
            }
            set
            {
                this.multinational_LocationsField = value;
                this.RaisePropertyChanged("Multinational_Locations");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 157, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Multiple_Level_Precedence_And_Preemption
        {
            get
            {
                return this.multiple_Level_Precedence_And_PreemptionField;
            }
            set
            {
                this.multiple_Level_Precedence_And_PreemptionField = value;
                this.RaisePropertyChanged("Multiple_Level_Precedence_And_Preemption");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 158, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Multiple_Locations
        {
            get
            {
                return this.multiple_LocationsField;
            }
            set
            {
                this.multiple_LocationsField = value;
                this.RaisePropertyChanged("Multiple_Locations");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 159, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Personal_Station_Access
        {
            get
            {
                return this.personal_Station_AccessField;
            }
            set
            {
                this.personal_Station_AccessField = value;
                this.RaisePropertyChanged("Personal_Station_Access");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 160, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string No_License_Mode_Disabled
        {
            get
            {
                return this.no_License_Mode_DisabledField;
            }
            set
            {
                this.no_License_Mode_DisabledField = value;
                this.RaisePropertyChanged("No_License_Mode_Disabled");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 161, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Posted_Messages
        {
            get
            {
                return this.posted_MessagesField;
            }
            set
            {
                this.posted_MessagesField = value;
                this.RaisePropertyChanged("Posted_Messages");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 162, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string PNC_Duplication
        {
            get
            {
                return this.pNC_DuplicationField;
            }
            set
            {
                this.pNC_DuplicationField = value;
                this.RaisePropertyChanged("PNC_Duplication");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 163, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Port_Network_Support
        {
            get
            {
                return this.port_Network_SupportField;
            }
            set
            {
                this.port_Network_SupportField = value;
                this.RaisePropertyChanged("Port_Network_Support");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 164, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Premier_Business_Package
        {
            get
            {
                return this.premier_Business_PackageField;
            }
            set
            {
                this.premier_Business_PackageField = value;
                this.RaisePropertyChanged("Premier_Business_Package");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 165, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Processor_And_System_MSP
        {
            get
            {
                return this.processor_And_System_MSPField;
            }
            set
            {
                this.processor_And_System_MSPField = value;
                this.RaisePropertyChanged("Processor_And_System_MSP");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 166, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Private_Networking
        {
            get
            {
                return this.private_NetworkingField;
            }
            set
            {
                this.private_NetworkingField = value;
                this.RaisePropertyChanged("Private_Networking");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 167, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Processor_Ethernet
        {
            get
            {
                return this.processor_EthernetField;
            }
            set
            {
                this.processor_EthernetField = value;
                this.RaisePropertyChanged("Processor_Ethernet");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 168, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string R9_5_Capabilities
        {
            get
            {
                return this.r9_5_CapabilitiesField;
            }
            set
            {
                this.r9_5_CapabilitiesField = value;
                this.RaisePropertyChanged("R9_5_Capabilities");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 169, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Remote_Office
        {
            get
            {
                return this.remote_OfficeField;
            }
            set
            {
                this.remote_OfficeField = value;
                this.RaisePropertyChanged("Remote_Office");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 170, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Restrict_Call_Forward_Off_Net
        {
            get
            {
                return this.restrict_Call_Forward_Off_NetField;
            }
            set
            {
                this.restrict_Call_Forward_Off_NetField = value;
                this.RaisePropertyChanged("Restrict_Call_Forward_Off_Net");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 171, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Secondary_Data_Module
        {
            get
            {
                return this.secondary_Data_ModuleField;
            }
            set
            {
                this.secondary_Data_ModuleField = value;
                this.RaisePropertyChanged("Secondary_Data_Module");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 172, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Station_And_Trunk_MSP
        {
            get
            {
                return this.station_And_Trunk_MSPField;
            }
            set
            {
                this.station_And_Trunk_MSPField = value;
                this.RaisePropertyChanged("Station_And_Trunk_MSP");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 173, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Station_As_Virtual_Extension
        {
            get
            {
                return this.station_As_Virtual_ExtensionField;
            }
            set
            {
                this.station_As_Virtual_ExtensionField = value;
                this.RaisePropertyChanged("Station_As_Virtual_Extension");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 174, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string System_Management_Data_Transfer
        {
            get
            {
                return this.system_Management_Data_TransferField;
            }
            set
            {
                this.system_Management_Data_TransferField = value;
                this.RaisePropertyChanged("System_Management_Data_Transfer");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 175, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Tenant_Partitioning
        {
            get
            {
                return this.tenant_PartitioningField;
            }
            set
            {
                this.tenant_PartitioningField = value;
                this.RaisePropertyChanged("Tenant_Partitioning");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 176, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Terminal_Trans_Init_TTI
        {
            get
            {
                return this.terminal_Trans_Init_TTIField;
            }
            set
            {
                this.terminal_Trans_Init_TTIField = value;
                this.RaisePropertyChanged("Terminal_Trans_Init_TTI");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 177, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Time_Of_Day_Routing
        {
            get
            {
                return this.time_Of_Day_RoutingField;
            }
            set
            {
                this.time_Of_Day_RoutingField = value;
                this.RaisePropertyChanged("Time_Of_Day_Routing");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 178, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Uniform_Dialing_Plan
        {
            get
            {
                return this.uniform_Dialing_PlanField;
            }
            set
            {
                this.uniform_Dialing_PlanField = value;
                this.RaisePropertyChanged("Uniform_Dialing_Plan");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 179, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Usage_Allocation_Enhancements
        {
            get
            {
                return this.usage_Allocation_EnhancementsField;
            }
            set
            {
                this.usage_Allocation_EnhancementsField = value;
                this.RaisePropertyChanged("Usage_Allocation_Enhancements");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 180, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string TN2501_VAL_Maximum_Capacity
        {
            get
            {
                return this.tN2501_VAL_Maximum_CapacityField;
            }
            set
            {
                this.tN2501_VAL_Maximum_CapacityField = value;
                this.RaisePropertyChanged("TN2501_VAL_Maximum_Capacity");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 181, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Voice_Mail_Application_Support
        {
            get
            {
                return this.voice_Mail_Application_SupportField;
            }
            set
            {
                this.voice_Mail_Application_SupportField = value;
                this.RaisePropertyChanged("Voice_Mail_Application_Support");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 182, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Wideband_Switching
        {
            get
            {
                return this.wideband_SwitchingField;
            }
            set
            {
                this.wideband_SwitchingField = value;
                this.RaisePropertyChanged("Wideband_Switching");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 183, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Wireless
        {
            get
            {
                return this.wirelessField;
            }
            set
            {
                this.wirelessField = value;
                this.RaisePropertyChanged("Wireless");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 184, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Call_Center_Release
        {
            get
            {
                return this.call_Center_ReleaseField;
            }
            set
            {
                this.call_Center_ReleaseField = value;
                this.RaisePropertyChanged("Call_Center_Release");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 185, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ACD
        {
            get
            {
                return this.aCDField;
            }
            set
            {
                this.aCDField = value;
                this.RaisePropertyChanged("ACD");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 186, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string BCMS_Basic
        {
            get
            {
                return this.bCMS_BasicField;
            }
            set
            {
                this.bCMS_BasicField = value;
                this.RaisePropertyChanged("BCMS_Basic");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 187, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string BCMS_VuStats_Service_Level
        {
            get
            {
                return this.bCMS_VuStats_Service_LevelField;
            }
            set
            {
                this.bCMS_VuStats_Service_LevelField = value;
                this.RaisePropertyChanged("BCMS_VuStats_Service_Level");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 188, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string BSR_Local_Treatment_For_IP_and_ISDN
        {
            get
            {
                return this.bSR_Local_Treatment_For_IP_and_ISDNField;
            }
            set
            {
                this.bSR_Local_Treatment_For_IP_and_ISDNField = value;
                this.RaisePropertyChanged("BSR_Local_Treatment_For_IP_and_ISDN");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 189, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Business_Advocate
        {
            get
            {
                return this.business_AdvocateField;
            }
            set
            {
                this.business_AdvocateField = value;
                this.RaisePropertyChanged("Business_Advocate");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 190, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Call_Work_Codes
        {
            get
            {
                return this.call_Work_CodesField;
            }
            set
            {
                this.call_Work_CodesField = value;
                this.RaisePropertyChanged("Call_Work_Codes");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 191, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DTMF_Feedback_Signals_For_VRU
        {
            get
            {
                return this.dTMF_Feedback_Signals_For_VRUField;
            }
            set
            {
                this.dTMF_Feedback_Signals_For_VRUField = value;
                this.RaisePropertyChanged("DTMF_Feedback_Signals_For_VRU");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 192, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Dynamic_Advocate
        {
            get
            {
                return this.dynamic_AdvocateField;
            }
            set
            {
                this.dynamic_AdvocateField = value;
                this.RaisePropertyChanged("Dynamic_Advocate");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 193, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Expert_Agent_Selection_EAS
        {
            get
            {
                return this.expert_Agent_Selection_EASField;
            }
            set
            {
                this.expert_Agent_Selection_EASField = value;
                this.RaisePropertyChanged("Expert_Agent_Selection_EAS");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 194, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string EAS_PHD
        {
            get
            {
                return this.eAS_PHDField;
            }
            set
            {
                this.eAS_PHDField = value;
                this.RaisePropertyChanged("EAS_PHD");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 195, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Forced_ACD_Calls
        {
            get
            {
                return this.forced_ACD_CallsField;
            }
            set
            {
                this.forced_ACD_CallsField = value;
                this.RaisePropertyChanged("Forced_ACD_Calls");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 196, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Least_Occupied_Agent
        {
            get
            {
                return this.least_Occupied_AgentField;
            }
            set
            {
                this.least_Occupied_AgentField = value;
                this.RaisePropertyChanged("Least_Occupied_Agent");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 197, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Lookahead_Interflow_LAI
        {
            get
            {
                return this.lookahead_Interflow_LAIField;
            }
            set
            {
                this.lookahead_Interflow_LAIField = value;
                this.RaisePropertyChanged("Lookahead_Interflow_LAI");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 198, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Multiple_Call_Handling_On_Request
        {
            get
            {
                return this.multiple_Call_Handling_On_RequestField;
            }
            set
            {
                this.multiple_Call_Handling_On_RequestField = value;
                this.RaisePropertyChanged("Multiple_Call_Handling_On_Request");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 199, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Multiple_Call_Handling_Forced
        {
            get
            {
                return this.multiple_Call_Handling_ForcedField;
            }
            set
            {
                this.multiple_Call_Handling_ForcedField = value;
                this.RaisePropertyChanged("Multiple_Call_Handling_Forced");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 200, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string PASTE_Display_PBX_Data_On_Phone
        {
            get
            {
                return this.pASTE_Display_PBX_Data_On_PhoneField;
            }
            set
            {
                this.pASTE_Display_PBX_Data_On_PhoneField = value;
                this.RaisePropertyChanged("PASTE_Display_PBX_Data_On_Phone");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 201, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Reason_Codes
        {
            get
            {
                return this.reason_CodesField;
            }
            set
            {
                this.reason_CodesField = value;
                this.RaisePropertyChanged("Reason_Codes");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 202, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Service_Level_Maximizer
        {
            get
            {
                return this.service_Level_MaximizerField;
            }
            set
            {
                this.service_Level_MaximizerField = value;
                this.RaisePropertyChanged("Service_Level_Maximizer");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 203, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Service_Observing_Basic
        {
            get
            {
                return this.service_Observing_BasicField;
            }
            set
            {
                this.service_Observing_BasicField = value;
                this.RaisePropertyChanged("Service_Observing_Basic");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 204, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Service_Observing_Remote_By_FAC
        {
            get
            {
                return this.service_Observing_Remote_By_FACField;
            }
            set
            {
                this.service_Observing_Remote_By_FACField = value;
                this.RaisePropertyChanged("Service_Observing_Remote_By_FAC");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 205, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Service_Observing_VDNs
        {
            get
            {
                return this.service_Observing_VDNsField;
            }
            set
            {
                this.service_Observing_VDNsField = value;
                this.RaisePropertyChanged("Service_Observing_VDNs");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 206, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Timed_ACW
        {
            get
            {
                return this.timed_ACWField;
            }
            set
            {
                this.timed_ACWField = value;
                this.RaisePropertyChanged("Timed_ACW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 207, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Vectoring_Basic
        {
            get
            {
                return this.vectoring_BasicField;
            }
            set
            {
                this.vectoring_BasicField = value;
                this.RaisePropertyChanged("Vectoring_Basic");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 208, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Vectoring_Prompting
        {
            get
            {
                return this.vectoring_PromptingField;
            }
            set
            {
                this.vectoring_PromptingField = value;
                this.RaisePropertyChanged("Vectoring_Prompting");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 209, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Vectoring_G3V4_Enhanced
        {
            get
            {
                return this.vectoring_G3V4_EnhancedField;
            }
            set
            {
                this.vectoring_G3V4_EnhancedField = value;
                this.RaisePropertyChanged("Vectoring_G3V4_Enhanced");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 210, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Vectoring_3_0_Enhanced
        {
            get
            {
                return this.vectoring_3_0_EnhancedField;
            }
            set
            {
                this.vectoring_3_0_EnhancedField = value;
                this.RaisePropertyChanged("Vectoring_3_0_Enhanced");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 211, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Vectoring_ANI_II_Digits_Routing
        {
            get
            {
                return this.vectoring_ANI_II_Digits_RoutingField;
            }
            set
            {
                this.vectoring_ANI_II_Digits_RoutingField = value;
                this.RaisePropertyChanged("Vectoring_ANI_II_Digits_Routing");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 212, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Vectoring_G3V4_Advanced_Routing
        {
            get
            {
                return this.vectoring_G3V4_Advanced_RoutingField;
            }
            set
            {
                this.vectoring_G3V4_Advanced_RoutingField = value;
                this.RaisePropertyChanged("Vectoring_G3V4_Advanced_Routing");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 213, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Vectoring_CINFO
        {
            get
            {
                return this.vectoring_CINFOField;
            }
            set
            {
                this.vectoring_CINFOField = value;
                this.RaisePropertyChanged("Vectoring_CINFO");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 214, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Vectoring_Best_Service_Routing
        {
            get
            {
                return this.vectoring_Best_Service_RoutingField;
            }
            set
            {
                this.vectoring_Best_Service_RoutingField = value;
                this.RaisePropertyChanged("Vectoring_Best_Service_Routing");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 215, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Vectoring_Holidays
        {
            get
            {
                return this.vectoring_HolidaysField;
            }
            set
            {
                this.vectoring_HolidaysField = value;
                this.RaisePropertyChanged("Vectoring_Holidays");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 216, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Vectoring_Variables
        {
            get
            {
                return this.vectoring_VariablesField;
            }
            set
            {
                this.vectoring_VariablesField = value;
                this.RaisePropertyChanged("Vectoring_Variables");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 217, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string VDN_Of_Origin_Announcement
        {
            get
            {
                return this.vDN_Of_Origin_AnnouncementField;
            }
            set
            {
                this.vDN_Of_Origin_AnnouncementField = value;
                this.RaisePropertyChanged("VDN_Of_Origin_Announcement");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 218, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string VDN_Return_Destination
        {
            get
            {
                return this.vDN_Return_DestinationField;
            }
            set
            {
                this.vDN_Return_DestinationField = value;
                this.RaisePropertyChanged("VDN_Return_Destination");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 219, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string VuStats
        {
            get
            {
                return this.vuStatsField;
            }
            set
            {
                this.vuStatsField = value;
                this.RaisePropertyChanged("VuStats");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 220, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string VuStats_G3V4_Enhanced
        {
            get
            {
                return this.vuStats_G3V4_EnhancedField;
            }
            set
            {
                this.vuStats_G3V4_EnhancedField = value;
                this.RaisePropertyChanged("VuStats_G3V4_Enhanced");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 221, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Logged_In_ACD_Agents
        {
            get
            {
                return this.logged_In_ACD_AgentsField;
            }
            set
            {
                this.logged_In_ACD_AgentsField = value;
                this.RaisePropertyChanged("Logged_In_ACD_Agents");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 222, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Logged_In_ACD_Agents_USED
        {
            get
            {
                return this.logged_In_ACD_Agents_USEDField;
            }
            set
            {
                this.logged_In_ACD_Agents_USEDField = value;
                this.RaisePropertyChanged("Logged_In_ACD_Agents_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 223, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Logged_In_ACD_Agents_LOW
        {
            get
            {
                return this.logged_In_ACD_Agents_LOWField;
            }
            set
            {
                this.logged_In_ACD_Agents_LOWField = value;
                this.RaisePropertyChanged("Logged_In_ACD_Agents_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 224, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Logged_In_ACD_Agents_HIGH
        {
            get
            {
                return this.logged_In_ACD_Agents_HIGHField;
            }
            set
            {
                this.logged_In_ACD_Agents_HIGHField = value;
                this.RaisePropertyChanged("Logged_In_ACD_Agents_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 225, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Logged_In_Advocate_Agents
        {
            get
            {
                return this.logged_In_Advocate_AgentsField;
            }
            set
            {
                this.logged_In_Advocate_AgentsField = value;
                this.RaisePropertyChanged("Logged_In_Advocate_Agents");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 226, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Logged_In_Advocate_Agents_USED
        {
            get
            {
                return this.logged_In_Advocate_Agents_USEDField;
            }
            set
            {
                this.logged_In_Advocate_Agents_USEDField = value;
                this.RaisePropertyChanged("Logged_In_Advocate_Agents_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 227, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Logged_In_Advocate_Agents_LOW
        {
            get
            {
                return this.logged_In_Advocate_Agents_LOWField;
            }
            set
            {
                this.logged_In_Advocate_Agents_LOWField = value;
                this.RaisePropertyChanged("Logged_In_Advocate_Agents_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 228, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Logged_In_Advocate_Agents_HIGH
        {
            get
            {
                return this.logged_In_Advocate_Agents_HIGHField;
            }
            set
            {
                this.logged_In_Advocate_Agents_HIGHField = value;
                this.RaisePropertyChanged("Logged_In_Advocate_Agents_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 229, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Logged_In_IP_Softphone_Agents
        {
            get
            {
                return this.logged_In_IP_Softphone_AgentsField;
            }
            set
            {
                this.logged_In_IP_Softphone_AgentsField = value;
                this.RaisePropertyChanged("Logged_In_IP_Softphone_Agents");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 230, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Logged_In_IP_Softphone_Agents_USED
        {
            get
            {
                return this.logged_In_IP_Softphone_Agents_USEDField;
            }
            set
            {
                this.logged_In_IP_Softphone_Agents_USEDField = value;
                this.RaisePropertyChanged("Logged_In_IP_Softphone_Agents_USED");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 231, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Logged_In_IP_Softphone_Agents_LOW
        {
            get
            {
                return this.logged_In_IP_Softphone_Agents_LOWField;
            }
            set
            {
                this.logged_In_IP_Softphone_Agents_LOWField = value;
                this.RaisePropertyChanged("Logged_In_IP_Softphone_Agents_LOW");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 232, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Logged_In_IP_Softphone_Agents_HIGH
        {
            get
            {
                return this.logged_In_IP_Softphone_Agents_HIGHField;
            }
            set
            {
                this.logged_In_IP_Softphone_Agents_HIGHField = value;
                this.RaisePropertyChanged("Logged_In_IP_Softphone_Agents_HIGH");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 233, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Basic_Call_Setup
        {
            get
            {
                return this.basic_Call_SetupField;
            }
            set
            {
                this.basic_Call_SetupField = value;
                this.RaisePropertyChanged("Basic_Call_Setup");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 234, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Basic_Supplementary_Services
        {
            get
            {
                return this.basic_Supplementary_ServicesField;
            }
            set
            {
                this.basic_Supplementary_ServicesField = value;
                this.RaisePropertyChanged("Basic_Supplementary_Services");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 235, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Centralized_Attendant
        {
            get
            {
                return this.centralized_AttendantField;
            }
            set
            {
                this.centralized_AttendantField = value;
                this.RaisePropertyChanged("Centralized_Attendant");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 236, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Interworking_With_DCS
        {
            get
            {
                return this.interworking_With_DCSField;
            }
            set
            {
                this.interworking_With_DCSField = value;
                this.RaisePropertyChanged("Interworking_With_DCS");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 237, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Supplementary_Services_with_Rerouting
        {
            get
            {
                return this.supplementary_Services_with_ReroutingField;
            }
            set
            {
                this.supplementary_Services_with_ReroutingField = value;
                this.RaisePropertyChanged("Supplementary_Services_with_Rerouting");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 238, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Transfer_into_QSIG_Voice_Mail
        {
            get
            {
                return this.transfer_into_QSIG_Voice_MailField;
            }
            set
            {
                this.transfer_into_QSIG_Voice_MailField = value;
                this.RaisePropertyChanged("Transfer_into_QSIG_Voice_Mail");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 239, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Value_Added_VALU
        {
            get
            {
                return this.value_Added_VALUField;
            }
            set
            {
                this.value_Added_VALUField = value;
                this.RaisePropertyChanged("Value_Added_VALU");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 240, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Adjunct_Call_Control
        {
            get
            {
                return this.adjunct_Call_ControlField;
            }
            set
            {
                this.adjunct_Call_ControlField = value;
                this.RaisePropertyChanged("Adjunct_Call_Control");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 241, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Adjunct_Routing
        {
            get
            {
                return this.adjunct_RoutingField;
            }
            set
            {
                this.adjunct_RoutingField = value;
                this.RaisePropertyChanged("Adjunct_Routing");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 242, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Domain_Control
        {
            get
            {
                return this.domain_ControlField;
            }
            set
            {
                this.domain_ControlField = value;
                this.RaisePropertyChanged("Domain_Control");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 243, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Event_Notification
        {
            get
            {
                return this.event_NotificationField;
            }
            set
            {
                this.event_NotificationField = value;
                this.RaisePropertyChanged("Event_Notification");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 244, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Request_Feature
        {
            get
            {
                return this.request_FeatureField;
            }
            set
            {
                this.request_FeatureField = value;
                this.RaisePropertyChanged("Request_Feature");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 245, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Set_Value
        {
            get
            {
                return this.set_ValueField;
            }
            set
            {
                this.set_ValueField = value;
                this.RaisePropertyChanged("Set_Value");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 246, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Answering_Machine_Detection
        {
            get
            {
                return this.answering_Machine_DetectionField;
            }
            set
            {
                this.answering_Machine_DetectionField = value;
                this.RaisePropertyChanged("Answering_Machine_Detection");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 247, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Selective_Listening
        {
            get
            {
                return this.selective_ListeningField;
            }
            set
            {
                this.selective_ListeningField = value;
                this.RaisePropertyChanged("Selective_Listening");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 248, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Switch_Classified_Outbound_Calls
        {
            get
            {
                return this.switch_Classified_Outbound_CallsField;
            }
            set
            {
                this.switch_Classified_Outbound_CallsField = value;
                this.RaisePropertyChanged("Switch_Classified_Outbound_Calls");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 249, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Proprietary_Applications
        {
            get
            {
                return this.proprietary_ApplicationsField;
            }
            set
            {
                this.proprietary_ApplicationsField = value;
                this.RaisePropertyChanged("Proprietary_Applications");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 250, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string CTI_Stations
        {
            get
            {
                return this.cTI_StationsField;
            }
            set
            {
                this.cTI_StationsField = value;
                this.RaisePropertyChanged("CTI_Stations");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 251, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Increased_Adjunct_Route_Capacity
        {
            get
            {
                return this.increased_Adjunct_Route_CapacityField;
            }
            set
            {
                this.increased_Adjunct_Route_CapacityField = value;
                this.RaisePropertyChanged("Increased_Adjunct_Route_Capacity");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 252, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Phantom_Calls
        {
            get
            {
                return this.phantom_CallsField;
            }
            set
            {
                this.phantom_CallsField = value;
                this.RaisePropertyChanged("Phantom_Calls");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 253, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Agent_States
        {
            get
            {
                return this.agent_StatesField;
            }
            set
            {
                this.agent_StatesField = value;
                this.RaisePropertyChanged("Agent_States");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("ProductID", Order = 254, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public arrayType[] ProductID
        {
            get
            {
                return this.productIDField;
            }
            set
            {
                this.productIDField = value;
                this.RaisePropertyChanged("ProductID");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Limit", Order = 255, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public arrayType[] Limit
        {
            get
            {
                return this.limitField;
            }
            set
            {
                this.limitField = value;
                this.RaisePropertyChanged("Limit");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Used", Order = 256, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public arrayType[] Used
        {
            get
            {
                return this.usedField;
            }
            set
            {
                this.usedField = value;
                this.RaisePropertyChanged("Used");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Release", Order = 257, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public arrayType[] Release
        {
            get
            {
                return this.releaseField;
            }
            set
            {
                this.releaseField = value;
                this.RaisePropertyChanged("Release");
            }
        }

        /// <remarks/>
        public event PropertyChangedEventHandler PropertyChanged;

        /// <remarks/>
        protected void RaisePropertyChanged(string propertyName)
        {
            PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
            if ((propertyChanged != null))
            {
                propertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }
    }
}
