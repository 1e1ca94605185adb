using System.Xml.Serialization;

namespace Unique.SwitchAPI.Avaya.models {
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
    public class CapacityType : object, System.ComponentModel.INotifyPropertyChanged {
        
        private string current_Sys_Mem_ConfigField;
        
        private string aar_Ars_Patterns_UsedField;
        
        private string aar_Ars_Patterns_AvalField;
        
        private string aar_Ars_Pattrn_Sys_LimField;
        
        private string aar_Ars_IDS_UsedField;
        
        private string aar_Ars_IDS_AvalField;
        
        private string aar_Ars_IDS_Sys_LimitField;
        
        private string aD_Entries_UsedField;
        
        private string aD_Entries_AvalField;
        
        private string aD_Entries_Sys_LimitField;
        
        private string aD_Pers_Lists_UsedField;
        
        private string aD_Pers_Lists_AvalField;
        
        private string aD_Pers_Lists_Sys_LimitField;
        
        private string aSAI_ACont_Assoc_UsedField;
        
        private string aSAI_ACont_Assoc_AvalField;
        
        private string aSAI_ACont_Assoc_Sys_LimField;
        
        private string aSAI_Notif_Req_UsedField;
        
        private string aSAI_Notif_Req_AvalField;
        
        private string aSAI_Notif_Req_SysLimitField;
        
        private string aSAI_SAACC_UsedField;
        
        private string aSAI_SAACC_AvalField;
        
        private string aSAI_SAACC_Sys_LimitField;
        
        private string attendant_Pos_UsedField;
        
        private string attendant_Pos_AvalField;
        
        private string attendant_Pos_Sys_LimField;
        
        private string attendant_Queue_Len_UsedField;
        
        private string attendant_Queue_Len_AvalField;
        
        private string attndant_Que_Len_Sys_LimField;
        
        private string attndant_Stat_But_UsdField;
        
        private string attndant_Stat_But_AvlField;
        
        private string atndt_Stat_But_Sys_LimField;
        
        private string auth_Codes_UsedField;
        
        private string auth_Codes_AvalField;
        
        private string auth_Codes_Sys_LimitField;
        
        private string bCMS_Meas_Agents_UsedField;
        
        private string bCMS_Meas_Agents_AvalField;
        
        private string bCMS_Meas_Agents_SysLimField;
        
        private string bCMS_Meas_ACDm_UsedField;
        
        private string bCMS_Meas_ACDm_AvalField;
        
        private string bCMS_Meas_ACDm_Sys_LimitField;
        
        private string bCMS_Split_Skills_UsedField;
        
        private string bCMS_Split_Skills_AvalField;
        
        private string bCMS_Split_Skl_Sys_LimField;
        
        private string bCMS_Meas_VDNS_UsedField;
        
        private string bCMS_Meas_VDNS_AvalField;
        
        private string bCMS_Meas_VDNS_Sys_LimitField;
        
        private string call_Cov_Ans_Group_UsedField;
        
        private string call_Cov_Ans_Group_AvalField;
        
        private string call_Cov_Ans_Grp_Sys_LimField;
        
        private string call_Cov_Path_UsedField;
        
        private string call_Cov_Path_AvalField;
        
        private string call_Cov_Path_Sys_LimitField;
        
        private string call_Cov_Pckp_Grp_UsedField;
        
        private string call_Cov_Pckp_Grp_AvalField;
        
        private string call_Cov_Pkp_Grp_Sy_LimField;
        
        private string call_Records_Sys_LimitField;
        
        private string total_VDN_UsedField;
        
        private string total_VDN_AvalField;
        
        private string total_VDN_Sys_LimitField;
        
        private string meet_Me_VDN_UsedField;
        
        private string meet_Me_VDN_AvalField;
        
        private string meet_Me_VDN_Sys_LimitField;
        
        private string meet_Me_Conf_Ports_UsedField;
        
        private string meet_Me_Conf_Ports_AvalField;
        
        private string meet_Me_Cnf_Port_Sys_LimField;
        
        private string total_Vectors_UsedField;
        
        private string total_Vectors_AvalField;
        
        private string total_Vectors_Sys_LimitField;
        
        private string meet_Me_Vectors_UsedField;
        
        private string meet_Me_Vectors_AvalField;
        
        private string meet_Me_Vectors_Sys_LimitField;
        
        private string bSR_App_Loc_Pairs_UsedField;
        
        private string bSR_App_Loc_Pairs_AvalField;
        
        private string bSR_App_Loc_Pairs_Sys_LimField;
        
        private string back_BSR_Poll_VDN_UsedField;
        
        private string back_BSR_Poll_VDN_AvalField;
        
        private string back_BSR_Poll_VDN_Sys_LimField;
        
        private string administered_Cons_UsedField;
        
        private string administered_Cons_AvalField;
        
        private string administered_Cons_Sys_LimField;
        
        private string alpha_Dial_Entries_UsedField;
        
        private string alpha_Dial_Entries_AvalField;
        
        private string alpha_Dial_Ent_Sys_LimField;
        
        private string dial_Plan_Ext_UsedField;
        
        private string dial_Plan_Ext_AvalField;
        
        private string dial_Plan_Ext_Sys_LimitField;
        
        private string misc_Dial_Plan_Ext_UsedField;
        
        private string misc_Dial_Plan_Ext_AvalField;
        
        private string misc_Dl_Pln_Ex_Sys_LimField;
        
        private string uDP_Ext_Recores_UsedField;
        
        private string uDP_Ext_Recores_AvalField;
        
        private string uDP_Ext_Recores_Sys_LimitField;
        
        private string digital_Data_End_UsedField;
        
        private string digital_Data_End_AvalField;
        
        private string dig_Data_End_Sys_LimField;
        
        private string exp_Port_Net_UsedField;
        
        private string exp_Port_Net_AvalField;
        
        private string exp_Port_Net_Sys_LimitField;
        
        private string facility_Busy_Ind_UsedField;
        
        private string facility_Busy_AvalField;
        
        private string faclty_Bsy_Ind_Sys_LimField;
        
        private string group_Spit_Skills_UsedField;
        
        private string group_Spit_Skills_AvalField;
        
        private string group_Spit_Skills_Sys_LimitField;
        
        private string admin_Log_Age_UsedField;
        
        private string admin_Log_Age_AvalField;
        
        private string admin_Log_Age_Sys_LimitField;
        
        private string admin_Log_Age_Skill_UsedField;
        
        private string admin_Log_Age_Skill_AvalField;
        
        private string admin_Log_Age_Skl_Sys_LimField;
        
        private string logged_In_ACDs_UsedField;
        
        private string logged_In_ACDs_AvalField;
        
        private string logged_In_ACDs_Sys_LimitField;
        
        private string logged_In_Advocates_UsedField;
        
        private string logged_In_Advocates_AvalField;
        
        private string logged_In_Advcts_Sys_LimField;
        
        private string logged_In_IPSoft_Agt_UsedField;
        
        private string logged_In_IPSoft_Agt_AvalField;
        
        private string lgn_IPSft_Agt_Sys_LimField;
        
        private string group_Members_UsedField;
        
        private string group_Members_AvalField;
        
        private string group_Members_Sys_LimitField;
        
        private string cMSACD_Members_UsedField;
        
        private string cMSACD_Members_AvalField;
        
        private string cMSACD_Mem_Sys_LimitField;
        
        private string dynamic_Queue_Sl_UsedField;
        
        private string dynamic_Queue_Sl_AvalField;
        
        private string dynamic_Quel_Sys_LimField;
        
        private string queue_Call_Stat_But_UsedField;
        
        private string queue_Call_Stat_But_AvalField;
        
        private string queue_Call_Stat_But_Sys_LimField;
        
        private string intercom_Groups_UsedField;
        
        private string intercom_Groups_AvalField;
        
        private string intercom_Grp_Sys_LimField;
        
        private string modem_Pool_Groups_UsedField;
        
        private string modem_Pool_Groups_AvalField;
        
        private string modem_Pool_Grps_Sys_LimField;
        
        private string pCOL_Trunk_Groups_UsedField;
        
        private string pCOL_Trunk_Groups_AvalField;
        
        private string pCOL_Trn_Groups_Sys_LimField;
        
        private string analog_Queue_Slots_UsedField;
        
        private string analog_Queue_Slots_AvalField;
        
        private string analog_Que_Slot_Sys_LimField;
        
        private string ext_Source_Combo_UsedField;
        
        private string ext_Source_Combo_AvalField;
        
        private string ext_Src_Combo_Sys_LimField;
        
        private string tN2501_VAL_Board_UsedField;
        
        private string tN2501_VAL_Board_AvalField;
        
        private string tN2501_VAL_Board_Sys_LimitField;
        
        private string media_Gate_vVAL_UsedField;
        
        private string media_Gate_vVAL_AvalField;
        
        private string media_Gate_vVAL_Sys_LimitField;
        
        private string tN2602_B80_VOIP_UsedField;
        
        private string tN2602_B80_VOIP_AvalField;
        
        private string tN2602_B80_VOIP_Sys_LimitField;
        
        private string tN2602_B320_VOIP_UsedField;
        
        private string tN2602_B320_VOIP_AvalField;
        
        private string tN2602_B320_VOIP_Sys_LimField;
        
        private string admins_TSCs_UsedField;
        
        private string admins_TSCs_AvalField;
        
        private string admins_TSCs_Sys_LimitField;
        
        private string nCATSC_Calls_UsedField;
        
        private string nCATSC_Calls_AvalField;
        
        private string nCATSC_Calls_Sys_LimitField;
        
        private string dS1_Circuit_Packs_UsedField;
        
        private string dS1_Circuit_Packs_AvalField;
        
        private string dS1_Crct_Pack_Sys_LimField;
        
        private string dS1_with_Echo_UsedField;
        
        private string dS1_with_Echo_AvalField;
        
        private string dS1_with_Echo_Sys_LimitField;
        
        private string iCHTIS_DNS_IP_UsedField;
        
        private string iCHTIS_DNS_IP_AvalField;
        
        private string iCHTIS_DNS_IP_Sys_LimitField;
        
        private string iSDN_CBC_Service_UsedField;
        
        private string iSDN_CBC_Service_AvalField;
        
        private string iSDN_CBC_ServSys_LimField;
        
        private string trunk_Groups_UsedField;
        
        private string trunk_Groups_AvalField;
        
        private string trunk_Groups_Sys_LimitField;
        
        private string trunk_Ports_UsedField;
        
        private string trunk_Ports_AvalField;
        
        private string trunk_Ports_Sys_LimitField;
        
        private string h323_Trunks_UsedField;
        
        private string h323_Trunks_AvalField;
        
        private string h323_Trunks_Sys_LimitField;
        
        private string rem_Ofice_Trks_UsedField;
        
        private string rem_Ofice_Trks_AvalField;
        
        private string rem_Ofice_Trk_Sys_LimField;
        
        private string sBS_Trunks_UsedField;
        
        private string sBS_Trunks_AvalField;
        
        private string sBS_Trunks_Sys_LimitField;
        
        private string sIP_Trunks_UsedField;
        
        private string sIP_Trunks_AvalField;
        
        private string sIP_Trunks_Sys_LimitField;
        
        private string station_But_Mem_UsedField;
        
        private string station_But_Mem_AvalField;
        
        private string station_But_Mem_Sys_LimitField;
        
        private string custom_But_Labels_UsedField;
        
        private string custom_But_Labels_AvalField;
        
        private string custom_But_Labels_Sys_LimField;
        
        private string station_Records_UsedField;
        
        private string station_Records_AvalField;
        
        private string station_Rec_Sys_LimField;
        
        private string station_Rec_TTI_UsedField;
        
        private string station_Rec_TTI_Shrd_UsedField;
        
        private string bRI_Stations_UsedField;
        
        private string stations_With_Port_UsedField;
        
        private string stations_WOut_Port_UsedField;
        
        private string other_Stations_UsedField;
        
        private string tTI_Ports_UsedField;
        
        private string auto_Move_Stations_UsedField;
        
        private string auto_Move_Stations_AvalField;
        
        private string auto_Mve_Station_Sys_LimField;
        
        private string adm_IPSoft_Phone_UsedField;
        
        private string video_H323_Stat_UsedField;
        
        private string video_H323_Stat_AvalField;
        
        private string vid_H323_Sta_Sys_LimField;
        
        private string video_IPSoftphones_UsedField;
        
        private string video_IPSoftphones_AvalField;
        
        private string vid_IPSft_Ph_Sys_LimField;
        
        private string iSDN_BRI_End_Trk_Port_UsdField;
        
        private string iSDN_BRI_End_Trk_Port_AvalField;
        
        private string iSDN_BRI_End_Trunk_Port_Sys_LimField;
        
        private string station_Trk_Ports_UsedField;
        
        private string station_Trk_Ports_AvalField;
        
        private string station_Trk_Prt_Sys_LimField;
        
        private string station_Capacity_UsedField;
        
        private string station_Capacity_AvalField;
        
        private string station_Capacity_Sys_LimitField;
        
        private string sBS_Stations_UsedField;
        
        private string sBS_Stations_AvalField;
        
        private string sBS_Stations_Sys_LimitField;
        
        private string radio_Controllers_UsedField;
        
        private string radio_Controllers_AvalField;
        
        private string radio_Ctrlr_Sys_LimField;
        
        private string wireless_Terminals_UsedField;
        
        private string wireless_Terminals_AvalField;
        
        private string wireless_Terml_Sys_LimField;
        
        private string xMobile_Stations_UsedField;
        
        private string xMobile_Stations_AvalField;
        
        private string xMobile_Sta_Sys_LimField;
        
        private string eC500_UsedField;
        
        private string dECT_UsedField;
        
        private string pHS_UsedField;
        
        private string offPBX_EC500_UsedField;
        
        private string offPBX_EC500_AvalField;
        
        private string offPBX_EC500_Sys_LimitField;
        
        private string offPBX_OPS_UsedField;
        
        private string offPBX_OPS_AvalField;
        
        private string offPBX_OPS_Sys_LimitField;
        
        private string offPBX_SCCAN_UsedField;
        
        private string offPBX_SCCAN_AvalField;
        
        private string offPBX_SCCAN_Sys_LimitField;
        
        private string offPBX_Memory_UsedField;
        
        private string offPBX_Memory_AvalField;
        
        private string offPBX_Memory_Sys_LimitField;
        
        private string iP_Stations_UsedField;
        
        private string iP_Stations_AvalField;
        
        private string iP_Stations_Sys_LimitField;
        
        private string iP_Stationsin_TTI_UsedField;
        
        private string iP_Attendant_Cons_UsedField;
        
        private string iP_Attendant_Cons_AvalField;
        
        private string iP_Atdt_Cons_Sys_LimField;
        
        private string remote_Offic_Stat_UsedField;
        
        private string remote_Offic_Stat_AvalField;
        
        private string remote_OffcS_tat_Sys_LimField;
        
        private string unAuth_H323_Stat_UsedField;
        
        private string unAuth_H323_Sta_AvaField;
        
        private string unAuth_H323_Stat_Sys_LimField;
        
        private string software_LoadField;
        
        private string memory_ConfigurationField;
        
        private string offer_CatagoryField;
        
        private string last_Software_LoadField;
        
        private string last_Memory_ConfigField;
        
        private string last_Offer_CatagoryField;
        
        private arrayType[] current_Reg_IDField;
        
        private arrayType[] current_Reg_RelField;
        
        private arrayType[] current_Reg_RegistField;
        
        private arrayType[] current_Reg_AvailField;
        
        private arrayType[] current_Reg_Sys_LimField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
        public string Current_Sys_Mem_Config {
            get {
                return this.current_Sys_Mem_ConfigField;
            }
            set {
                this.current_Sys_Mem_ConfigField = value;
                this.RaisePropertyChanged("Current_Sys_Mem_Config");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
        public string Aar_Ars_Patterns_Used {
            get {
                return this.aar_Ars_Patterns_UsedField;
            }
            set {
                this.aar_Ars_Patterns_UsedField = value;
                this.RaisePropertyChanged("Aar_Ars_Patterns_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
        public string Aar_Ars_Patterns_Aval {
            get {
                return this.aar_Ars_Patterns_AvalField;
            }
            set {
                this.aar_Ars_Patterns_AvalField = value;
                this.RaisePropertyChanged("Aar_Ars_Patterns_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
        public string Aar_Ars_Pattrn_Sys_Lim {
            get {
                return this.aar_Ars_Pattrn_Sys_LimField;
            }
            set {
                this.aar_Ars_Pattrn_Sys_LimField = value;
                this.RaisePropertyChanged("Aar_Ars_Pattrn_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
        public string Aar_Ars_IDS_Used {
            get {
                return this.aar_Ars_IDS_UsedField;
            }
            set {
                this.aar_Ars_IDS_UsedField = value;
                this.RaisePropertyChanged("Aar_Ars_IDS_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
        public string Aar_Ars_IDS_Aval {
            get {
                return this.aar_Ars_IDS_AvalField;
            }
            set {
                this.aar_Ars_IDS_AvalField = value;
                this.RaisePropertyChanged("Aar_Ars_IDS_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
        public string Aar_Ars_IDS_Sys_Limit {
            get {
                return this.aar_Ars_IDS_Sys_LimitField;
            }
            set {
                this.aar_Ars_IDS_Sys_LimitField = value;
                this.RaisePropertyChanged("Aar_Ars_IDS_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
        public string AD_Entries_Used {
            get {
                return this.aD_Entries_UsedField;
            }
            set {
                this.aD_Entries_UsedField = value;
                this.RaisePropertyChanged("AD_Entries_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
        public string AD_Entries_Aval {
            get {
                return this.aD_Entries_AvalField;
            }
            set {
                this.aD_Entries_AvalField = value;
                this.RaisePropertyChanged("AD_Entries_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=9)]
        public string AD_Entries_Sys_Limit {
            get {
                return this.aD_Entries_Sys_LimitField;
            }
            set {
                this.aD_Entries_Sys_LimitField = value;
                this.RaisePropertyChanged("AD_Entries_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=10)]
        public string AD_Pers_Lists_Used {
            get {
                return this.aD_Pers_Lists_UsedField;
            }
            set {
                this.aD_Pers_Lists_UsedField = value;
                this.RaisePropertyChanged("AD_Pers_Lists_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=11)]
        public string AD_Pers_Lists_Aval {
            get {
                return this.aD_Pers_Lists_AvalField;
            }
            set {
                this.aD_Pers_Lists_AvalField = value;
                this.RaisePropertyChanged("AD_Pers_Lists_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=12)]
        public string AD_Pers_Lists_Sys_Limit {
            get {
                return this.aD_Pers_Lists_Sys_LimitField;
            }
            set {
                this.aD_Pers_Lists_Sys_LimitField = value;
                this.RaisePropertyChanged("AD_Pers_Lists_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=13)]
        public string ASAI_ACont_Assoc_Used {
            get {
                return this.aSAI_ACont_Assoc_UsedField;
            }
            set {
                this.aSAI_ACont_Assoc_UsedField = value;
                this.RaisePropertyChanged("ASAI_ACont_Assoc_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=14)]
        public string ASAI_ACont_Assoc_Aval {
            get {
                return this.aSAI_ACont_Assoc_AvalField;
            }
            set {
                this.aSAI_ACont_Assoc_AvalField = value;
                this.RaisePropertyChanged("ASAI_ACont_Assoc_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=15)]
        public string ASAI_ACont_Assoc_Sys_Lim {
            get {
                return this.aSAI_ACont_Assoc_Sys_LimField;
            }
            set {
                this.aSAI_ACont_Assoc_Sys_LimField = value;
                this.RaisePropertyChanged("ASAI_ACont_Assoc_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=16)]
        public string ASAI_Notif_Req_Used {
            get {
                return this.aSAI_Notif_Req_UsedField;
            }
            set {
                this.aSAI_Notif_Req_UsedField = value;
                this.RaisePropertyChanged("ASAI_Notif_Req_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=17)]
        public string ASAI_Notif_Req_Aval {
            get {
                return this.aSAI_Notif_Req_AvalField;
            }
            set {
                this.aSAI_Notif_Req_AvalField = value;
                this.RaisePropertyChanged("ASAI_Notif_Req_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=18)]
        public string ASAI_Notif_Req_SysLimit {
            get {
                return this.aSAI_Notif_Req_SysLimitField;
            }
            set {
                this.aSAI_Notif_Req_SysLimitField = value;
                this.RaisePropertyChanged("ASAI_Notif_Req_SysLimit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=19)]
        public string ASAI_SAACC_Used {
            get {
                return this.aSAI_SAACC_UsedField;
            }
            set {
                this.aSAI_SAACC_UsedField = value;
                this.RaisePropertyChanged("ASAI_SAACC_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=20)]
        public string ASAI_SAACC_Aval {
            get {
                return this.aSAI_SAACC_AvalField;
            }
            set {
                this.aSAI_SAACC_AvalField = value;
                this.RaisePropertyChanged("ASAI_SAACC_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=21)]
        public string ASAI_SAACC_Sys_Limit {
            get {
                return this.aSAI_SAACC_Sys_LimitField;
            }
            set {
                this.aSAI_SAACC_Sys_LimitField = value;
                this.RaisePropertyChanged("ASAI_SAACC_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=22)]
        public string Attendant_Pos_Used {
            get {
                return this.attendant_Pos_UsedField;
            }
            set {
                this.attendant_Pos_UsedField = value;
                this.RaisePropertyChanged("Attendant_Pos_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=23)]
        public string Attendant_Pos_Aval {
            get {
                return this.attendant_Pos_AvalField;
            }
            set {
                this.attendant_Pos_AvalField = value;
                this.RaisePropertyChanged("Attendant_Pos_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=24)]
        public string Attendant_Pos_Sys_Lim {
            get {
                return this.attendant_Pos_Sys_LimField;
            }
            set {
                this.attendant_Pos_Sys_LimField = value;
                this.RaisePropertyChanged("Attendant_Pos_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=25)]
        public string Attendant_Queue_Len_Used {
            get {
                return this.attendant_Queue_Len_UsedField;
            }
            set {
                this.attendant_Queue_Len_UsedField = value;
                this.RaisePropertyChanged("Attendant_Queue_Len_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=26)]
        public string Attendant_Queue_Len_Aval {
            get {
                return this.attendant_Queue_Len_AvalField;
            }
            set {
                this.attendant_Queue_Len_AvalField = value;
                this.RaisePropertyChanged("Attendant_Queue_Len_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=27)]
        public string Attndant_Que_Len_Sys_Lim {
            get {
                return this.attndant_Que_Len_Sys_LimField;
            }
            set {
                this.attndant_Que_Len_Sys_LimField = value;
                this.RaisePropertyChanged("Attndant_Que_Len_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=28)]
        public string Attndant_Stat_But_Usd {
            get {
                return this.attndant_Stat_But_UsdField;
            }
            set {
                this.attndant_Stat_But_UsdField = value;
                this.RaisePropertyChanged("Attndant_Stat_But_Usd");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=29)]
        public string Attndant_Stat_But_Avl {
            get {
                return this.attndant_Stat_But_AvlField;
            }
            set {
                this.attndant_Stat_But_AvlField = value;
                this.RaisePropertyChanged("Attndant_Stat_But_Avl");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=30)]
        public string Atndt_Stat_But_Sys_Lim {
            get {
                return this.atndt_Stat_But_Sys_LimField;
            }
            set {
                this.atndt_Stat_But_Sys_LimField = value;
                this.RaisePropertyChanged("Atndt_Stat_But_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=31)]
        public string Auth_Codes_Used {
            get {
                return this.auth_Codes_UsedField;
            }
            set {
                this.auth_Codes_UsedField = value;
                this.RaisePropertyChanged("Auth_Codes_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=32)]
        public string Auth_Codes_Aval {
            get {
                return this.auth_Codes_AvalField;
            }
            set {
                this.auth_Codes_AvalField = value;
                this.RaisePropertyChanged("Auth_Codes_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=33)]
        public string Auth_Codes_Sys_Limit {
            get {
                return this.auth_Codes_Sys_LimitField;
            }
            set {
                this.auth_Codes_Sys_LimitField = value;
                this.RaisePropertyChanged("Auth_Codes_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=34)]
        public string BCMS_Meas_Agents_Used {
            get {
                return this.bCMS_Meas_Agents_UsedField;
            }
            set {
                this.bCMS_Meas_Agents_UsedField = value;
                this.RaisePropertyChanged("BCMS_Meas_Agents_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=35)]
        public string BCMS_Meas_Agents_Aval {
            get {
                return this.bCMS_Meas_Agents_AvalField;
            }
            set {
                this.bCMS_Meas_Agents_AvalField = value;
                this.RaisePropertyChanged("BCMS_Meas_Agents_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=36)]
        public string BCMS_Meas_Agents_SysLim {
            get {
                return this.bCMS_Meas_Agents_SysLimField;
            }
            set {
                this.bCMS_Meas_Agents_SysLimField = value;
                this.RaisePropertyChanged("BCMS_Meas_Agents_SysLim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=37)]
        public string BCMS_Meas_ACDm_Used {
            get {
                return this.bCMS_Meas_ACDm_UsedField;
            }
            set {
                this.bCMS_Meas_ACDm_UsedField = value;
                this.RaisePropertyChanged("BCMS_Meas_ACDm_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=38)]
        public string BCMS_Meas_ACDm_Aval {
            get {
                return this.bCMS_Meas_ACDm_AvalField;
            }
            set {
                this.bCMS_Meas_ACDm_AvalField = value;
                this.RaisePropertyChanged("BCMS_Meas_ACDm_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=39)]
        public string BCMS_Meas_ACDm_Sys_Limit {
            get {
                return this.bCMS_Meas_ACDm_Sys_LimitField;
            }
            set {
                this.bCMS_Meas_ACDm_Sys_LimitField = value;
                this.RaisePropertyChanged("BCMS_Meas_ACDm_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=40)]
        public string BCMS_Split_Skills_Used {
            get {
                return this.bCMS_Split_Skills_UsedField;
            }
            set {
                this.bCMS_Split_Skills_UsedField = value;
                this.RaisePropertyChanged("BCMS_Split_Skills_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=41)]
        public string BCMS_Split_Skills_Aval {
            get {
                return this.bCMS_Split_Skills_AvalField;
            }
            set {
                this.bCMS_Split_Skills_AvalField = value;
                this.RaisePropertyChanged("BCMS_Split_Skills_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=42)]
        public string BCMS_Split_Skl_Sys_Lim {
            get {
                return this.bCMS_Split_Skl_Sys_LimField;
            }
            set {
                this.bCMS_Split_Skl_Sys_LimField = value;
                this.RaisePropertyChanged("BCMS_Split_Skl_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=43)]
        public string BCMS_Meas_VDNS_Used {
            get {
                return this.bCMS_Meas_VDNS_UsedField;
            }
            set {
                this.bCMS_Meas_VDNS_UsedField = value;
                this.RaisePropertyChanged("BCMS_Meas_VDNS_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=44)]
        public string BCMS_Meas_VDNS_Aval {
            get {
                return this.bCMS_Meas_VDNS_AvalField;
            }
            set {
                this.bCMS_Meas_VDNS_AvalField = value;
                this.RaisePropertyChanged("BCMS_Meas_VDNS_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=45)]
        public string BCMS_Meas_VDNS_Sys_Limit {
            get {
                return this.bCMS_Meas_VDNS_Sys_LimitField;
            }
            set {
                this.bCMS_Meas_VDNS_Sys_LimitField = value;
                this.RaisePropertyChanged("BCMS_Meas_VDNS_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=46)]
        public string Call_Cov_Ans_Group_Used {
            get {
                return this.call_Cov_Ans_Group_UsedField;
            }
            set {
                this.call_Cov_Ans_Group_UsedField = value;
                this.RaisePropertyChanged("Call_Cov_Ans_Group_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=47)]
        public string Call_Cov_Ans_Group_Aval {
            get {
                return this.call_Cov_Ans_Group_AvalField;
            }
            set {
                this.call_Cov_Ans_Group_AvalField = value;
                this.RaisePropertyChanged("Call_Cov_Ans_Group_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=48)]
        public string Call_Cov_Ans_Grp_Sys_Lim {
            get {
                return this.call_Cov_Ans_Grp_Sys_LimField;
            }
            set {
                this.call_Cov_Ans_Grp_Sys_LimField = value;
                this.RaisePropertyChanged("Call_Cov_Ans_Grp_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=49)]
        public string Call_Cov_Path_Used {
            get {
                return this.call_Cov_Path_UsedField;
            }
            set {
                this.call_Cov_Path_UsedField = value;
                this.RaisePropertyChanged("Call_Cov_Path_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=50)]
        public string Call_Cov_Path_Aval {
            get {
                return this.call_Cov_Path_AvalField;
            }
            set {
                this.call_Cov_Path_AvalField = value;
                this.RaisePropertyChanged("Call_Cov_Path_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=51)]
        public string Call_Cov_Path_Sys_Limit {
            get {
                return this.call_Cov_Path_Sys_LimitField;
            }
            set {
                this.call_Cov_Path_Sys_LimitField = value;
                this.RaisePropertyChanged("Call_Cov_Path_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=52)]
        public string Call_Cov_Pckp_Grp_Used {
            get {
                return this.call_Cov_Pckp_Grp_UsedField;
            }
            set {
                this.call_Cov_Pckp_Grp_UsedField = value;
                this.RaisePropertyChanged("Call_Cov_Pckp_Grp_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=53)]
        public string Call_Cov_Pckp_Grp_Aval {
            get {
                return this.call_Cov_Pckp_Grp_AvalField;
            }
            set {
                this.call_Cov_Pckp_Grp_AvalField = value;
                this.RaisePropertyChanged("Call_Cov_Pckp_Grp_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=54)]
        public string Call_Cov_Pkp_Grp_Sy_Lim {
            get {
                return this.call_Cov_Pkp_Grp_Sy_LimField;
            }
            set {
                this.call_Cov_Pkp_Grp_Sy_LimField = value;
                this.RaisePropertyChanged("Call_Cov_Pkp_Grp_Sy_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=55)]
        public string Call_Records_Sys_Limit {
            get {
                return this.call_Records_Sys_LimitField;
            }
            set {
                this.call_Records_Sys_LimitField = value;
                this.RaisePropertyChanged("Call_Records_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=56)]
        public string Total_VDN_Used {
            get {
                return this.total_VDN_UsedField;
            }
            set {
                this.total_VDN_UsedField = value;
                this.RaisePropertyChanged("Total_VDN_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=57)]
        public string Total_VDN_Aval {
            get {
                return this.total_VDN_AvalField;
            }
            set {
                this.total_VDN_AvalField = value;
                this.RaisePropertyChanged("Total_VDN_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=58)]
        public string Total_VDN_Sys_Limit {
            get {
                return this.total_VDN_Sys_LimitField;
            }
            set {
                this.total_VDN_Sys_LimitField = value;
                this.RaisePropertyChanged("Total_VDN_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=59)]
        public string Meet_Me_VDN_Used {
            get {
                return this.meet_Me_VDN_UsedField;
            }
            set {
                this.meet_Me_VDN_UsedField = value;
                this.RaisePropertyChanged("Meet_Me_VDN_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=60)]
        public string Meet_Me_VDN_Aval {
            get {
                return this.meet_Me_VDN_AvalField;
            }
            set {
                this.meet_Me_VDN_AvalField = value;
                this.RaisePropertyChanged("Meet_Me_VDN_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=61)]
        public string Meet_Me_VDN_Sys_Limit {
            get {
                return this.meet_Me_VDN_Sys_LimitField;
            }
            set {
                this.meet_Me_VDN_Sys_LimitField = value;
                this.RaisePropertyChanged("Meet_Me_VDN_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=62)]
        public string Meet_Me_Conf_Ports_Used {
            get {
                return this.meet_Me_Conf_Ports_UsedField;
            }
            set {
                this.meet_Me_Conf_Ports_UsedField = value;
                this.RaisePropertyChanged("Meet_Me_Conf_Ports_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=63)]
        public string Meet_Me_Conf_Ports_Aval {
            get {
                return this.meet_Me_Conf_Ports_AvalField;
            }
            set {
                this.meet_Me_Conf_Ports_AvalField = value;
                this.RaisePropertyChanged("Meet_Me_Conf_Ports_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=64)]
        public string Meet_Me_Cnf_Port_Sys_Lim {
            get {
                return this.meet_Me_Cnf_Port_Sys_LimField;
            }
            set {
                this.meet_Me_Cnf_Port_Sys_LimField = value;
                this.RaisePropertyChanged("Meet_Me_Cnf_Port_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=65)]
        public string Total_Vectors_Used {
            get {
                return this.total_Vectors_UsedField;
            }
            set {
                this.total_Vectors_UsedField = value;
                this.RaisePropertyChanged("Total_Vectors_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=66)]
        public string Total_Vectors_Aval {
            get {
                return this.total_Vectors_AvalField;
            }
            set {
                this.total_Vectors_AvalField = value;
                this.RaisePropertyChanged("Total_Vectors_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=67)]
        public string Total_Vectors_Sys_Limit {
            get {
                return this.total_Vectors_Sys_LimitField;
            }
            set {
                this.total_Vectors_Sys_LimitField = value;
                this.RaisePropertyChanged("Total_Vectors_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=68)]
        public string Meet_Me_Vectors_Used {
            get {
                return this.meet_Me_Vectors_UsedField;
            }
            set {
                this.meet_Me_Vectors_UsedField = value;
                this.RaisePropertyChanged("Meet_Me_Vectors_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=69)]
        public string Meet_Me_Vectors_Aval {
            get {
                return this.meet_Me_Vectors_AvalField;
            }
            set {
                this.meet_Me_Vectors_AvalField = value;
                this.RaisePropertyChanged("Meet_Me_Vectors_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=70)]
        public string Meet_Me_Vectors_Sys_Limit {
            get {
                return this.meet_Me_Vectors_Sys_LimitField;
            }
            set {
                this.meet_Me_Vectors_Sys_LimitField = value;
                this.RaisePropertyChanged("Meet_Me_Vectors_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=71)]
        public string BSR_App_Loc_Pairs_Used {
            get {
                return this.bSR_App_Loc_Pairs_UsedField;
            }
            set {
                this.bSR_App_Loc_Pairs_UsedField = value;
                this.RaisePropertyChanged("BSR_App_Loc_Pairs_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=72)]
        public string BSR_App_Loc_Pairs_Aval {
            get {
                return this.bSR_App_Loc_Pairs_AvalField;
            }
            set {
                this.bSR_App_Loc_Pairs_AvalField = value;
                this.RaisePropertyChanged("BSR_App_Loc_Pairs_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=73)]
        public string BSR_App_Loc_Pairs_Sys_Lim {
            get {
                return this.bSR_App_Loc_Pairs_Sys_LimField;
            }
            set {
                this.bSR_App_Loc_Pairs_Sys_LimField = value;
                this.RaisePropertyChanged("BSR_App_Loc_Pairs_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=74)]
        public string Back_BSR_Poll_VDN_Used {
            get {
                return this.back_BSR_Poll_VDN_UsedField;
            }
            set {
                this.back_BSR_Poll_VDN_UsedField = value;
                this.RaisePropertyChanged("Back_BSR_Poll_VDN_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=75)]
        public string Back_BSR_Poll_VDN_Aval {
            get {
                return this.back_BSR_Poll_VDN_AvalField;
            }
            set {
                this.back_BSR_Poll_VDN_AvalField = value;
                this.RaisePropertyChanged("Back_BSR_Poll_VDN_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=76)]
        public string Back_BSR_Poll_VDN_Sys_Lim {
            get {
                return this.back_BSR_Poll_VDN_Sys_LimField;
            }
            set {
                this.back_BSR_Poll_VDN_Sys_LimField = value;
                this.RaisePropertyChanged("Back_BSR_Poll_VDN_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=77)]
        public string Administered_Cons_Used {
            get {
                return this.administered_Cons_UsedField;
            }
            set {
                this.administered_Cons_UsedField = value;
                this.RaisePropertyChanged("Administered_Cons_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=78)]
        public string Administered_Cons_Aval {
            get {
                return this.administered_Cons_AvalField;
            }
            set {
                this.administered_Cons_AvalField = value;
                this.RaisePropertyChanged("Administered_Cons_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=79)]
        public string Administered_Cons_Sys_Lim {
            get {
                return this.administered_Cons_Sys_LimField;
            }
            set {
                this.administered_Cons_Sys_LimField = value;
                this.RaisePropertyChanged("Administered_Cons_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=80)]
        public string Alpha_Dial_Entries_Used {
            get {
                return this.alpha_Dial_Entries_UsedField;
            }
            set {
                this.alpha_Dial_Entries_UsedField = value;
                this.RaisePropertyChanged("Alpha_Dial_Entries_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=81)]
        public string Alpha_Dial_Entries_Aval {
            get {
                return this.alpha_Dial_Entries_AvalField;
            }
            set {
                this.alpha_Dial_Entries_AvalField = value;
                this.RaisePropertyChanged("Alpha_Dial_Entries_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=82)]
        public string Alpha_Dial_Ent_Sys_Lim {
            get {
                return this.alpha_Dial_Ent_Sys_LimField;
            }
            set {
                this.alpha_Dial_Ent_Sys_LimField = value;
                this.RaisePropertyChanged("Alpha_Dial_Ent_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=83)]
        public string Dial_Plan_Ext_Used {
            get {
                return this.dial_Plan_Ext_UsedField;
            }
            set {
                this.dial_Plan_Ext_UsedField = value;
                this.RaisePropertyChanged("Dial_Plan_Ext_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=84)]
        public string Dial_Plan_Ext_Aval {
            get {
                return this.dial_Plan_Ext_AvalField;
            }
            set {
                this.dial_Plan_Ext_AvalField = value;
                this.RaisePropertyChanged("Dial_Plan_Ext_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=85)]
        public string Dial_Plan_Ext_Sys_Limit {
            get {
                return this.dial_Plan_Ext_Sys_LimitField;
            }
            set {
                this.dial_Plan_Ext_Sys_LimitField = value;
                this.RaisePropertyChanged("Dial_Plan_Ext_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=86)]
        public string Misc_Dial_Plan_Ext_Used {
            get {
                return this.misc_Dial_Plan_Ext_UsedField;
            }
            set {
                this.misc_Dial_Plan_Ext_UsedField = value;
                this.RaisePropertyChanged("Misc_Dial_Plan_Ext_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=87)]
        public string Misc_Dial_Plan_Ext_Aval {
            get {
                return this.misc_Dial_Plan_Ext_AvalField;
            }
            set {
                this.misc_Dial_Plan_Ext_AvalField = value;
                this.RaisePropertyChanged("Misc_Dial_Plan_Ext_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=88)]
        public string Misc_Dl_Pln_Ex_Sys_Lim {
            get {
                return this.misc_Dl_Pln_Ex_Sys_LimField;
            }
            set {
                this.misc_Dl_Pln_Ex_Sys_LimField = value;
                this.RaisePropertyChanged("Misc_Dl_Pln_Ex_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=89)]
        public string UDP_Ext_Recores_Used {
            get {
                return this.uDP_Ext_Recores_UsedField;
            }
            set {
                this.uDP_Ext_Recores_UsedField = value;
                this.RaisePropertyChanged("UDP_Ext_Recores_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=90)]
        public string UDP_Ext_Recores_Aval {
            get {
                return this.uDP_Ext_Recores_AvalField;
            }
            set {
                this.uDP_Ext_Recores_AvalField = value;
                this.RaisePropertyChanged("UDP_Ext_Recores_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=91)]
        public string UDP_Ext_Recores_Sys_Limit {
            get {
                return this.uDP_Ext_Recores_Sys_LimitField;
            }
            set {
                this.uDP_Ext_Recores_Sys_LimitField = value;
                this.RaisePropertyChanged("UDP_Ext_Recores_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=92)]
        public string Digital_Data_End_Used {
            get {
                return this.digital_Data_End_UsedField;
            }
            set {
                this.digital_Data_End_UsedField = value;
                this.RaisePropertyChanged("Digital_Data_End_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=93)]
        public string Digital_Data_End_Aval {
            get {
                return this.digital_Data_End_AvalField;
            }
            set {
                this.digital_Data_End_AvalField = value;
                this.RaisePropertyChanged("Digital_Data_End_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=94)]
        public string Dig_Data_End_Sys_Lim {
            get {
                return this.dig_Data_End_Sys_LimField;
            }
            set {
                this.dig_Data_End_Sys_LimField = value;
                this.RaisePropertyChanged("Dig_Data_End_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=95)]
        public string Exp_Port_Net_Used {
            get {
                return this.exp_Port_Net_UsedField;
            }
            set {
                this.exp_Port_Net_UsedField = value;
                this.RaisePropertyChanged("Exp_Port_Net_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=96)]
        public string Exp_Port_Net_Aval {
            get {
                return this.exp_Port_Net_AvalField;
            }
            set {
                this.exp_Port_Net_AvalField = value;
                this.RaisePropertyChanged("Exp_Port_Net_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=97)]
        public string Exp_Port_Net_Sys_Limit {
            get {
                return this.exp_Port_Net_Sys_LimitField;
            }
            set {
                this.exp_Port_Net_Sys_LimitField = value;
                this.RaisePropertyChanged("Exp_Port_Net_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=98)]
        public string Facility_Busy_Ind_Used {
            get {
                return this.facility_Busy_Ind_UsedField;
            }
            set {
                this.facility_Busy_Ind_UsedField = value;
                this.RaisePropertyChanged("Facility_Busy_Ind_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=99)]
        public string Facility_Busy_Aval {
            get {
                return this.facility_Busy_AvalField;
            }
            set {
                this.facility_Busy_AvalField = value;
                this.RaisePropertyChanged("Facility_Busy_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=100)]
        public string Faclty_Bsy_Ind_Sys_Lim {
            get {
                return this.faclty_Bsy_Ind_Sys_LimField;
            }
            set {
                this.faclty_Bsy_Ind_Sys_LimField = value;
                this.RaisePropertyChanged("Faclty_Bsy_Ind_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=101)]
        public string Group_Spit_Skills_Used {
            get {
                return this.group_Spit_Skills_UsedField;
            }
            set {
                this.group_Spit_Skills_UsedField = value;
                this.RaisePropertyChanged("Group_Spit_Skills_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=102)]
        public string Group_Spit_Skills_Aval {
            get {
                return this.group_Spit_Skills_AvalField;
            }
            set {
                this.group_Spit_Skills_AvalField = value;
                this.RaisePropertyChanged("Group_Spit_Skills_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=103)]
        public string Group_Spit_Skills_Sys_Limit {
            get {
                return this.group_Spit_Skills_Sys_LimitField;
            }
            set {
                this.group_Spit_Skills_Sys_LimitField = value;
                this.RaisePropertyChanged("Group_Spit_Skills_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=104)]
        public string Admin_Log_Age_Used {
            get {
                return this.admin_Log_Age_UsedField;
            }
            set {
                this.admin_Log_Age_UsedField = value;
                this.RaisePropertyChanged("Admin_Log_Age_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=105)]
        public string Admin_Log_Age_Aval {
            get {
                return this.admin_Log_Age_AvalField;
            }
            set {
                this.admin_Log_Age_AvalField = value;
                this.RaisePropertyChanged("Admin_Log_Age_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=106)]
        public string Admin_Log_Age_Sys_Limit {
            get {
                return this.admin_Log_Age_Sys_LimitField;
            }
            set {
                this.admin_Log_Age_Sys_LimitField = value;
                this.RaisePropertyChanged("Admin_Log_Age_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=107)]
        public string Admin_Log_Age_Skill_Used {
            get {
                return this.admin_Log_Age_Skill_UsedField;
            }
            set {
                this.admin_Log_Age_Skill_UsedField = value;
                this.RaisePropertyChanged("Admin_Log_Age_Skill_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=108)]
        public string Admin_Log_Age_Skill_Aval {
            get {
                return this.admin_Log_Age_Skill_AvalField;
            }
            set {
                this.admin_Log_Age_Skill_AvalField = value;
                this.RaisePropertyChanged("Admin_Log_Age_Skill_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=109)]
        public string Admin_Log_Age_Skl_Sys_Lim {
            get {
                return this.admin_Log_Age_Skl_Sys_LimField;
            }
            set {
                this.admin_Log_Age_Skl_Sys_LimField = value;
                this.RaisePropertyChanged("Admin_Log_Age_Skl_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=110)]
        public string Logged_In_ACDs_Used {
            get {
                return this.logged_In_ACDs_UsedField;
            }
            set {
                this.logged_In_ACDs_UsedField = value;
                this.RaisePropertyChanged("Logged_In_ACDs_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=111)]
        public string Logged_In_ACDs_Aval {
            get {
                return this.logged_In_ACDs_AvalField;
            }
            set {
                this.logged_In_ACDs_AvalField = value;
                this.RaisePropertyChanged("Logged_In_ACDs_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=112)]
        public string Logged_In_ACDs_Sys_Limit {
            get {
                return this.logged_In_ACDs_Sys_LimitField;
            }
            set {
                this.logged_In_ACDs_Sys_LimitField = value;
                this.RaisePropertyChanged("Logged_In_ACDs_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=113)]
        public string Logged_In_Advocates_Used {
            get {
                return this.logged_In_Advocates_UsedField;
            }
            set {
                this.logged_In_Advocates_UsedField = value;
                this.RaisePropertyChanged("Logged_In_Advocates_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=114)]
        public string Logged_In_Advocates_Aval {
            get {
                return this.logged_In_Advocates_AvalField;
            }
            set {
                this.logged_In_Advocates_AvalField = value;
                this.RaisePropertyChanged("Logged_In_Advocates_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=115)]
        public string Logged_In_Advcts_Sys_Lim {
            get {
                return this.logged_In_Advcts_Sys_LimField;
            }
            set {
                this.logged_In_Advcts_Sys_LimField = value;
                this.RaisePropertyChanged("Logged_In_Advcts_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=116)]
        public string Logged_In_IPSoft_Agt_Used {
            get {
                return this.logged_In_IPSoft_Agt_UsedField;
            }
            set {
                this.logged_In_IPSoft_Agt_UsedField = value;
                this.RaisePropertyChanged("Logged_In_IPSoft_Agt_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=117)]
        public string Logged_In_IPSoft_Agt_Aval {
            get {
                return this.logged_In_IPSoft_Agt_AvalField;
            }
            set {
                this.logged_In_IPSoft_Agt_AvalField = value;
                this.RaisePropertyChanged("Logged_In_IPSoft_Agt_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=118)]
        public string Lgn_IPSft_Agt_Sys_Lim {
            get {
                return this.lgn_IPSft_Agt_Sys_LimField;
            }
            set {
                this.lgn_IPSft_Agt_Sys_LimField = value;
                this.RaisePropertyChanged("Lgn_IPSft_Agt_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=119)]
        public string Group_Members_Used {
            get {
                return this.group_Members_UsedField;
            }
            set {
                this.group_Members_UsedField = value;
                this.RaisePropertyChanged("Group_Members_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=120)]
        public string Group_Members_Aval {
            get {
                return this.group_Members_AvalField;
            }
            set {
                this.group_Members_AvalField = value;
                this.RaisePropertyChanged("Group_Members_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=121)]
        public string Group_Members_Sys_Limit {
            get {
                return this.group_Members_Sys_LimitField;
            }
            set {
                this.group_Members_Sys_LimitField = value;
                this.RaisePropertyChanged("Group_Members_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=122)]
        public string CMSACD_Members_Used {
            get {
                return this.cMSACD_Members_UsedField;
            }
            set {
                this.cMSACD_Members_UsedField = value;
                this.RaisePropertyChanged("CMSACD_Members_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=123)]
        public string CMSACD_Members_Aval {
            get {
                return this.cMSACD_Members_AvalField;
            }
            set {
                this.cMSACD_Members_AvalField = value;
                this.RaisePropertyChanged("CMSACD_Members_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=124)]
        public string CMSACD_Mem_Sys_Limit {
            get {
                return this.cMSACD_Mem_Sys_LimitField;
            }
            set {
                this.cMSACD_Mem_Sys_LimitField = value;
                this.RaisePropertyChanged("CMSACD_Mem_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=125)]
        public string Dynamic_Queue_Sl_Used {
            get {
                return this.dynamic_Queue_Sl_UsedField;
            }
            set {
                this.dynamic_Queue_Sl_UsedField = value;
                this.RaisePropertyChanged("Dynamic_Queue_Sl_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=126)]
        public string Dynamic_Queue_Sl_Aval {
            get {
                return this.dynamic_Queue_Sl_AvalField;
            }
            set {
                this.dynamic_Queue_Sl_AvalField = value;
                this.RaisePropertyChanged("Dynamic_Queue_Sl_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=127)]
        public string Dynamic_Quel_Sys_Lim {
            get {
                return this.dynamic_Quel_Sys_LimField;
            }
            set {
                this.dynamic_Quel_Sys_LimField = value;
                this.RaisePropertyChanged("Dynamic_Quel_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=128)]
        public string Queue_Call_Stat_But_Used {
            get {
                return this.queue_Call_Stat_But_UsedField;
            }
            set {
                this.queue_Call_Stat_But_UsedField = value;
                this.RaisePropertyChanged("Queue_Call_Stat_But_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=129)]
        public string Queue_Call_Stat_But_Aval {
            get {
                return this.queue_Call_Stat_But_AvalField;
            }
            set {
                this.queue_Call_Stat_But_AvalField = value;
                this.RaisePropertyChanged("Queue_Call_Stat_But_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=130)]
        public string Queue_Call_Stat_But_Sys_Lim {
            get {
                return this.queue_Call_Stat_But_Sys_LimField;
            }
            set {
                this.queue_Call_Stat_But_Sys_LimField = value;
                this.RaisePropertyChanged("Queue_Call_Stat_But_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=131)]
        public string Intercom_Groups_Used {
            get {
                return this.intercom_Groups_UsedField;
            }
            set {
                this.intercom_Groups_UsedField = value;
                this.RaisePropertyChanged("Intercom_Groups_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=132)]
        public string Intercom_Groups_Aval {
            get {
                return this.intercom_Groups_AvalField;
            }
            set {
                this.intercom_Groups_AvalField = value;
                this.RaisePropertyChanged("Intercom_Groups_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=133)]
        public string Intercom_Grp_Sys_Lim {
            get {
                return this.intercom_Grp_Sys_LimField;
            }
            set {
                this.intercom_Grp_Sys_LimField = value;
                this.RaisePropertyChanged("Intercom_Grp_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=134)]
        public string Modem_Pool_Groups_Used {
            get {
                return this.modem_Pool_Groups_UsedField;
            }
            set {
                this.modem_Pool_Groups_UsedField = value;
                this.RaisePropertyChanged("Modem_Pool_Groups_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=135)]
        public string Modem_Pool_Groups_Aval {
            get {
                return this.modem_Pool_Groups_AvalField;
            }
            set {
                this.modem_Pool_Groups_AvalField = value;
                this.RaisePropertyChanged("Modem_Pool_Groups_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=136)]
        public string Modem_Pool_Grps_Sys_Lim {
            get {
                return this.modem_Pool_Grps_Sys_LimField;
            }
            set {
                this.modem_Pool_Grps_Sys_LimField = value;
                this.RaisePropertyChanged("Modem_Pool_Grps_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=137)]
        public string PCOL_Trunk_Groups_Used {
            get {
                return this.pCOL_Trunk_Groups_UsedField;
            }
            set {
                this.pCOL_Trunk_Groups_UsedField = value;
                this.RaisePropertyChanged("PCOL_Trunk_Groups_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=138)]
        public string PCOL_Trunk_Groups_Aval {
            get {
                return this.pCOL_Trunk_Groups_AvalField;
            }
            set {
                this.pCOL_Trunk_Groups_AvalField = value;
                this.RaisePropertyChanged("PCOL_Trunk_Groups_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=139)]
        public string PCOL_Trn_Groups_Sys_Lim {
            get {
                return this.pCOL_Trn_Groups_Sys_LimField;
            }
            set {
                this.pCOL_Trn_Groups_Sys_LimField = value;
                this.RaisePropertyChanged("PCOL_Trn_Groups_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=140)]
        public string Analog_Queue_Slots_Used {
            get {
                return this.analog_Queue_Slots_UsedField;
            }
            set {
                this.analog_Queue_Slots_UsedField = value;
                this.RaisePropertyChanged("Analog_Queue_Slots_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=141)]
        public string Analog_Queue_Slots_Aval {
            get {
                return this.analog_Queue_Slots_AvalField;
            }
            set {
                this.analog_Queue_Slots_AvalField = value;
                this.RaisePropertyChanged("Analog_Queue_Slots_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=142)]
        public string Analog_Que_Slot_Sys_Lim {
            get {
                return this.analog_Que_Slot_Sys_LimField;
            }
            set {
                this.analog_Que_Slot_Sys_LimField = value;
                this.RaisePropertyChanged("Analog_Que_Slot_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=143)]
        public string Ext_Source_Combo_Used {
            get {
                return this.ext_Source_Combo_UsedField;
            }
            set {
                this.ext_Source_Combo_UsedField = value;
                this.RaisePropertyChanged("Ext_Source_Combo_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=144)]
        public string Ext_Source_Combo_Aval {
            get {
                return this.ext_Source_Combo_AvalField;
            }
            set {
                this.ext_Source_Combo_AvalField = value;
                this.RaisePropertyChanged("Ext_Source_Combo_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=145)]
        public string Ext_Src_Combo_Sys_Lim {
            get {
                return this.ext_Src_Combo_Sys_LimField;
            }
            set {
                this.ext_Src_Combo_Sys_LimField = value;
                this.RaisePropertyChanged("Ext_Src_Combo_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=146)]
        public string TN2501_VAL_Board_Used {
            get {
                return this.tN2501_VAL_Board_UsedField;
            }
            set {
                this.tN2501_VAL_Board_UsedField = value;
                this.RaisePropertyChanged("TN2501_VAL_Board_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=147)]
        public string TN2501_VAL_Board_Aval {
            get {
                return this.tN2501_VAL_Board_AvalField;
            }
            set {
                this.tN2501_VAL_Board_AvalField = value;
                this.RaisePropertyChanged("TN2501_VAL_Board_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=148)]
        public string TN2501_VAL_Board_Sys_Limit {
            get {
                return this.tN2501_VAL_Board_Sys_LimitField;
            }
            set {
                this.tN2501_VAL_Board_Sys_LimitField = value;
                this.RaisePropertyChanged("TN2501_VAL_Board_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=149)]
        public string Media_Gate_vVAL_Used {
            get {
                return this.media_Gate_vVAL_UsedField;
            }
            set {
                this.media_Gate_vVAL_UsedField = value;
                this.RaisePropertyChanged("Media_Gate_vVAL_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=150)]
        public string Media_Gate_vVAL_Aval {
            get {
                return this.media_Gate_vVAL_AvalField;
            }
            set {
                this.media_Gate_vVAL_AvalField = value;
                this.RaisePropertyChanged("Media_Gate_vVAL_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=151)]
        public string Media_Gate_vVAL_Sys_Limit {
            get {
                return this.media_Gate_vVAL_Sys_LimitField;
            }
            set {
                this.media_Gate_vVAL_Sys_LimitField = value;
                this.RaisePropertyChanged("Media_Gate_vVAL_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=152)]
        public string TN2602_B80_VOIP_Used {
            get {
                return this.tN2602_B80_VOIP_UsedField;
            }
            set {
                this.tN2602_B80_VOIP_UsedField = value;
                this.RaisePropertyChanged("TN2602_B80_VOIP_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=153)]
        public string TN2602_B80_VOIP_Aval {
            get {
                return this.tN2602_B80_VOIP_AvalField;
            }
            set {
                this.tN2602_B80_VOIP_AvalField = value;
                this.RaisePropertyChanged("TN2602_B80_VOIP_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=154)]
        public string TN2602_B80_VOIP_Sys_Limit {
            get {
                return this.tN2602_B80_VOIP_Sys_LimitField;
            }
            set {
                this.tN2602_B80_VOIP_Sys_LimitField = value;
                this.RaisePropertyChanged("TN2602_B80_VOIP_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=155)]
        public string TN2602_B320_VOIP_Used {
            get {
                return this.tN2602_B320_VOIP_UsedField;
            }
            set {
                this.tN2602_B320_VOIP_UsedField = value;
                this.RaisePropertyChanged("TN2602_B320_VOIP_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=156)]
        public string TN2602_B320_VOIP_Aval {
            get {
                return this.tN2602_B320_VOIP_AvalField;
            }
            set {
                this.tN2602_B320_VOIP_AvalField = value;
                this.RaisePropertyChanged("TN2602_B320_VOIP_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=157)]
        public string TN2602_B320_VOIP_Sys_Lim {
            get {
                return this.tN2602_B320_VOIP_Sys_LimField;
            }
            set {
                this.tN2602_B320_VOIP_Sys_LimField = value;
                this.RaisePropertyChanged("TN2602_B320_VOIP_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=158)]
        public string Admins_TSCs_Used {
            get {
                return this.admins_TSCs_UsedField;
            }
            set {
                this.admins_TSCs_UsedField = value;
                this.RaisePropertyChanged("Admins_TSCs_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=159)]
        public string Admins_TSCs_Aval {
            get {
                return this.admins_TSCs_AvalField;
            }
            set {
                this.admins_TSCs_AvalField = value;
                this.RaisePropertyChanged("Admins_TSCs_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=160)]
        public string Admins_TSCs_Sys_Limit {
            get {
                return this.admins_TSCs_Sys_LimitField;
            }
            set {
                this.admins_TSCs_Sys_LimitField = value;
                this.RaisePropertyChanged("Admins_TSCs_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=161)]
        public string NCATSC_Calls_Used {
            get {
                return this.nCATSC_Calls_UsedField;
            }
            set {
                this.nCATSC_Calls_UsedField = value;
                this.RaisePropertyChanged("NCATSC_Calls_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=162)]
        public string NCATSC_Calls_Aval {
            get {
                return this.nCATSC_Calls_AvalField;
            }
            set {
                this.nCATSC_Calls_AvalField = value;
                this.RaisePropertyChanged("NCATSC_Calls_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=163)]
        public string NCATSC_Calls_Sys_Limit {
            get {
                return this.nCATSC_Calls_Sys_LimitField;
            }
            set {
                this.nCATSC_Calls_Sys_LimitField = value;
                this.RaisePropertyChanged("NCATSC_Calls_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=164)]
        public string DS1_Circuit_Packs_Used {
            get {
                return this.dS1_Circuit_Packs_UsedField;
            }
            set {
                this.dS1_Circuit_Packs_UsedField = value;
                this.RaisePropertyChanged("DS1_Circuit_Packs_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=165)]
        public string DS1_Circuit_Packs_Aval {
            get {
                return this.dS1_Circuit_Packs_AvalField;
            }
            set {
                this.dS1_Circuit_Packs_AvalField = value;
                this.RaisePropertyChanged("DS1_Circuit_Packs_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=166)]
        public string DS1_Crct_Pack_Sys_Lim {
            get {
                return this.dS1_Crct_Pack_Sys_LimField;
            }
            set {
                this.dS1_Crct_Pack_Sys_LimField = value;
                this.RaisePropertyChanged("DS1_Crct_Pack_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=167)]
        public string DS1_with_Echo_Used {
            get {
                return this.dS1_with_Echo_UsedField;
            }
            set {
                this.dS1_with_Echo_UsedField = value;
                this.RaisePropertyChanged("DS1_with_Echo_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=168)]
        public string DS1_with_Echo_Aval {
            get {
                return this.dS1_with_Echo_AvalField;
            }
            set {
                this.dS1_with_Echo_AvalField = value;
                this.RaisePropertyChanged("DS1_with_Echo_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=169)]
        public string DS1_with_Echo_Sys_Limit {
            get {
                return this.dS1_with_Echo_Sys_LimitField;
            }
            set {
                this.dS1_with_Echo_Sys_LimitField = value;
                this.RaisePropertyChanged("DS1_with_Echo_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=170)]
        public string ICHTIS_DNS_IP_Used {
            get {
                return this.iCHTIS_DNS_IP_UsedField;
            }
            set {
                this.iCHTIS_DNS_IP_UsedField = value;
                this.RaisePropertyChanged("ICHTIS_DNS_IP_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=171)]
        public string ICHTIS_DNS_IP_Aval {
            get {
                return this.iCHTIS_DNS_IP_AvalField;
            }
            set {
                this.iCHTIS_DNS_IP_AvalField = value;
                this.RaisePropertyChanged("ICHTIS_DNS_IP_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=172)]
        public string ICHTIS_DNS_IP_Sys_Limit {
            get {
                return this.iCHTIS_DNS_IP_Sys_LimitField;
            }
            set {
                this.iCHTIS_DNS_IP_Sys_LimitField = value;
                this.RaisePropertyChanged("ICHTIS_DNS_IP_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=173)]
        public string ISDN_CBC_Service_Used {
            get {
                return this.iSDN_CBC_Service_UsedField;
            }
            set {
                this.iSDN_CBC_Service_UsedField = value;
                this.RaisePropertyChanged("ISDN_CBC_Service_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=174)]
        public string ISDN_CBC_Service_Aval {
            get {
                return this.iSDN_CBC_Service_AvalField;
            }
            set {
                this.iSDN_CBC_Service_AvalField = value;
                this.RaisePropertyChanged("ISDN_CBC_Service_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=175)]
        public string ISDN_CBC_ServSys_Lim {
            get {
                return this.iSDN_CBC_ServSys_LimField;
            }
            set {
                this.iSDN_CBC_ServSys_LimField = value;
                this.RaisePropertyChanged("ISDN_CBC_ServSys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=176)]
        public string Trunk_Groups_Used {
            get {
                return this.trunk_Groups_UsedField;
            }
            set {
                this.trunk_Groups_UsedField = value;
                this.RaisePropertyChanged("Trunk_Groups_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=177)]
        public string Trunk_Groups_Aval {
            get {
                return this.trunk_Groups_AvalField;
            }
            set {
                this.trunk_Groups_AvalField = value;
                this.RaisePropertyChanged("Trunk_Groups_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=178)]
        public string Trunk_Groups_Sys_Limit {
            get {
                return this.trunk_Groups_Sys_LimitField;
            }
            set {
                this.trunk_Groups_Sys_LimitField = value;
                this.RaisePropertyChanged("Trunk_Groups_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=179)]
        public string Trunk_Ports_Used {
            get {
                return this.trunk_Ports_UsedField;
            }
            set {
                this.trunk_Ports_UsedField = value;
                this.RaisePropertyChanged("Trunk_Ports_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=180)]
        public string Trunk_Ports_Aval {
            get {
                return this.trunk_Ports_AvalField;
            }
            set {
                this.trunk_Ports_AvalField = value;
                this.RaisePropertyChanged("Trunk_Ports_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=181)]
        public string Trunk_Ports_Sys_Limit {
            get {
                return this.trunk_Ports_Sys_LimitField;
            }
            set {
                this.trunk_Ports_Sys_LimitField = value;
                this.RaisePropertyChanged("Trunk_Ports_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=182)]
        public string H323_Trunks_Used {
            get {
                return this.h323_Trunks_UsedField;
            }
            set {
                this.h323_Trunks_UsedField = value;
                this.RaisePropertyChanged("H323_Trunks_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=183)]
        public string H323_Trunks_Aval {
            get {
                return this.h323_Trunks_AvalField;
            }
            set {
                this.h323_Trunks_AvalField = value;
                this.RaisePropertyChanged("H323_Trunks_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=184)]
        public string H323_Trunks_Sys_Limit {
            get {
                return this.h323_Trunks_Sys_LimitField;
            }
            set {
                this.h323_Trunks_Sys_LimitField = value;
                this.RaisePropertyChanged("H323_Trunks_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=185)]
        public string Rem_Ofice_Trks_Used {
            get {
                return this.rem_Ofice_Trks_UsedField;
            }
            set {
                this.rem_Ofice_Trks_UsedField = value;
                this.RaisePropertyChanged("Rem_Ofice_Trks_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=186)]
        public string Rem_Ofice_Trks_Aval {
            get {
                return this.rem_Ofice_Trks_AvalField;
            }
            set {
                this.rem_Ofice_Trks_AvalField = value;
                this.RaisePropertyChanged("Rem_Ofice_Trks_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=187)]
        public string Rem_Ofice_Trk_Sys_Lim {
            get {
                return this.rem_Ofice_Trk_Sys_LimField;
            }
            set {
                this.rem_Ofice_Trk_Sys_LimField = value;
                this.RaisePropertyChanged("Rem_Ofice_Trk_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=188)]
        public string SBS_Trunks_Used {
            get {
                return this.sBS_Trunks_UsedField;
            }
            set {
                this.sBS_Trunks_UsedField = value;
                this.RaisePropertyChanged("SBS_Trunks_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=189)]
        public string SBS_Trunks_Aval {
            get {
                return this.sBS_Trunks_AvalField;
            }
            set {
                this.sBS_Trunks_AvalField = value;
                this.RaisePropertyChanged("SBS_Trunks_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=190)]
        public string SBS_Trunks_Sys_Limit {
            get {
                return this.sBS_Trunks_Sys_LimitField;
            }
            set {
                this.sBS_Trunks_Sys_LimitField = value;
                this.RaisePropertyChanged("SBS_Trunks_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=191)]
        public string SIP_Trunks_Used {
            get {
                return this.sIP_Trunks_UsedField;
            }
            set {
                this.sIP_Trunks_UsedField = value;
                this.RaisePropertyChanged("SIP_Trunks_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=192)]
        public string SIP_Trunks_Aval {
            get {
                return this.sIP_Trunks_AvalField;
            }
            set {
                this.sIP_Trunks_AvalField = value;
                this.RaisePropertyChanged("SIP_Trunks_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=193)]
        public string SIP_Trunks_Sys_Limit {
            get {
                return this.sIP_Trunks_Sys_LimitField;
            }
            set {
                this.sIP_Trunks_Sys_LimitField = value;
                this.RaisePropertyChanged("SIP_Trunks_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=194)]
        public string Station_But_Mem_Used {
            get {
                return this.station_But_Mem_UsedField;
            }
            set {
                this.station_But_Mem_UsedField = value;
                this.RaisePropertyChanged("Station_But_Mem_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=195)]
        public string Station_But_Mem_Aval {
            get {
                return this.station_But_Mem_AvalField;
            }
            set {
                this.station_But_Mem_AvalField = value;
                this.RaisePropertyChanged("Station_But_Mem_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=196)]
        public string Station_But_Mem_Sys_Limit {
            get {
                return this.station_But_Mem_Sys_LimitField;
            }
            set {
                this.station_But_Mem_Sys_LimitField = value;
                this.RaisePropertyChanged("Station_But_Mem_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=197)]
        public string Custom_But_Labels_Used {
            get {
                return this.custom_But_Labels_UsedField;
            }
            set {
                this.custom_But_Labels_UsedField = value;
                this.RaisePropertyChanged("Custom_But_Labels_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=198)]
        public string Custom_But_Labels_Aval {
            get {
                return this.custom_But_Labels_AvalField;
            }
            set {
                this.custom_But_Labels_AvalField = value;
                this.RaisePropertyChanged("Custom_But_Labels_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=199)]
        public string Custom_But_Labels_Sys_Lim {
            get {
                return this.custom_But_Labels_Sys_LimField;
            }
            set {
                this.custom_But_Labels_Sys_LimField = value;
                this.RaisePropertyChanged("Custom_But_Labels_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=200)]
        public string Station_Records_Used {
            get {
                return this.station_Records_UsedField;
            }
            set {
                this.station_Records_UsedField = value;
                this.RaisePropertyChanged("Station_Records_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=201)]
        public string Station_Records_Aval {
            get {
                return this.station_Records_AvalField;
            }
            set {
                this.station_Records_AvalField = value;
                this.RaisePropertyChanged("Station_Records_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=202)]
        public string Station_Rec_Sys_Lim {
            get {
                return this.station_Rec_Sys_LimField;
            }
            set {
                this.station_Rec_Sys_LimField = value;
                this.RaisePropertyChanged("Station_Rec_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=203)]
        public string Station_Rec_TTI_Used {
            get {
                return this.station_Rec_TTI_UsedField;
            }
            set {
                this.station_Rec_TTI_UsedField = value;
                this.RaisePropertyChanged("Station_Rec_TTI_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=204)]
        public string Station_Rec_TTI_Shrd_Used {
            get {
                return this.station_Rec_TTI_Shrd_UsedField;
            }
            set {
                this.station_Rec_TTI_Shrd_UsedField = value;
                this.RaisePropertyChanged("Station_Rec_TTI_Shrd_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=205)]
        public string BRI_Stations_Used {
            get {
                return this.bRI_Stations_UsedField;
            }
            set {
                this.bRI_Stations_UsedField = value;
                this.RaisePropertyChanged("BRI_Stations_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=206)]
        public string Stations_With_Port_Used {
            get {
                return this.stations_With_Port_UsedField;
            }
            set {
                this.stations_With_Port_UsedField = value;
                this.RaisePropertyChanged("Stations_With_Port_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=207)]
        public string Stations_WOut_Port_Used {
            get {
                return this.stations_WOut_Port_UsedField;
            }
            set {
                this.stations_WOut_Port_UsedField = value;
                this.RaisePropertyChanged("Stations_WOut_Port_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=208)]
        public string Other_Stations_Used {
            get {
                return this.other_Stations_UsedField;
            }
            set {
                this.other_Stations_UsedField = value;
                this.RaisePropertyChanged("Other_Stations_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=209)]
        public string TTI_Ports_Used {
            get {
                return this.tTI_Ports_UsedField;
            }
            set {
                this.tTI_Ports_UsedField = value;
                this.RaisePropertyChanged("TTI_Ports_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=210)]
        public string Auto_Move_Stations_Used {
            get {
                return this.auto_Move_Stations_UsedField;
            }
            set {
                this.auto_Move_Stations_UsedField = value;
                this.RaisePropertyChanged("Auto_Move_Stations_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=211)]
        public string Auto_Move_Stations_Aval {
            get {
                return this.auto_Move_Stations_AvalField;
            }
            set {
                this.auto_Move_Stations_AvalField = value;
                this.RaisePropertyChanged("Auto_Move_Stations_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=212)]
        public string Auto_Mve_Station_Sys_Lim {
            get {
                return this.auto_Mve_Station_Sys_LimField;
            }
            set {
                this.auto_Mve_Station_Sys_LimField = value;
                this.RaisePropertyChanged("Auto_Mve_Station_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=213)]
        public string Adm_IPSoft_Phone_Used {
            get {
                return this.adm_IPSoft_Phone_UsedField;
            }
            set {
                this.adm_IPSoft_Phone_UsedField = value;
                this.RaisePropertyChanged("Adm_IPSoft_Phone_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=214)]
        public string Video_H323_Stat_Used {
            get {
                return this.video_H323_Stat_UsedField;
            }
            set {
                this.video_H323_Stat_UsedField = value;
                this.RaisePropertyChanged("Video_H323_Stat_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=215)]
        public string Video_H323_Stat_Aval {
            get {
                return this.video_H323_Stat_AvalField;
            }
            set {
                this.video_H323_Stat_AvalField = value;
                this.RaisePropertyChanged("Video_H323_Stat_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=216)]
        public string Vid_H323_Sta_Sys_Lim {
            get {
                return this.vid_H323_Sta_Sys_LimField;
            }
            set {
                this.vid_H323_Sta_Sys_LimField = value;
                this.RaisePropertyChanged("Vid_H323_Sta_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=217)]
        public string Video_IPSoftphones_Used {
            get {
                return this.video_IPSoftphones_UsedField;
            }
            set {
                this.video_IPSoftphones_UsedField = value;
                this.RaisePropertyChanged("Video_IPSoftphones_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=218)]
        public string Video_IPSoftphones_Aval {
            get {
                return this.video_IPSoftphones_AvalField;
            }
            set {
                this.video_IPSoftphones_AvalField = value;
                this.RaisePropertyChanged("Video_IPSoftphones_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=219)]
        public string Vid_IPSft_Ph_Sys_Lim {
            get {
                return this.vid_IPSft_Ph_Sys_LimField;
            }
            set {
                this.vid_IPSft_Ph_Sys_LimField = value;
                this.RaisePropertyChanged("Vid_IPSft_Ph_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=220)]
        public string ISDN_BRI_End_Trk_Port_Usd {
            get {
                return this.iSDN_BRI_End_Trk_Port_UsdField;
            }
            set {
                this.iSDN_BRI_End_Trk_Port_UsdField = value;
                this.RaisePropertyChanged("ISDN_BRI_End_Trk_Port_Usd");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=221)]
        public string ISDN_BRI_End_Trk_Port_Aval {
            get {
                return this.iSDN_BRI_End_Trk_Port_AvalField;
            }
            set {
                this.iSDN_BRI_End_Trk_Port_AvalField = value;
                this.RaisePropertyChanged("ISDN_BRI_End_Trk_Port_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=222)]
        public string ISDN_BRI_End_Trunk_Port_Sys_Lim {
            get {
                return this.iSDN_BRI_End_Trunk_Port_Sys_LimField;
            }
            set {
                this.iSDN_BRI_End_Trunk_Port_Sys_LimField = value;
                this.RaisePropertyChanged("ISDN_BRI_End_Trunk_Port_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=223)]
        public string Station_Trk_Ports_Used {
            get {
                return this.station_Trk_Ports_UsedField;
            }
            set {
                this.station_Trk_Ports_UsedField = value;
                this.RaisePropertyChanged("Station_Trk_Ports_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=224)]
        public string Station_Trk_Ports_Aval {
            get {
                return this.station_Trk_Ports_AvalField;
            }
            set {
                this.station_Trk_Ports_AvalField = value;
                this.RaisePropertyChanged("Station_Trk_Ports_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=225)]
        public string Station_Trk_Prt_Sys_Lim {
            get {
                return this.station_Trk_Prt_Sys_LimField;
            }
            set {
                this.station_Trk_Prt_Sys_LimField = value;
                this.RaisePropertyChanged("Station_Trk_Prt_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=226)]
        public string Station_Capacity_Used {
            get {
                return this.station_Capacity_UsedField;
            }
            set {
                this.station_Capacity_UsedField = value;
                this.RaisePropertyChanged("Station_Capacity_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=227)]
        public string Station_Capacity_Aval {
            get {
                return this.station_Capacity_AvalField;
            }
            set {
                this.station_Capacity_AvalField = value;
                this.RaisePropertyChanged("Station_Capacity_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=228)]
        public string Station_Capacity_Sys_Limit {
            get {
                return this.station_Capacity_Sys_LimitField;
            }
            set {
                this.station_Capacity_Sys_LimitField = value;
                this.RaisePropertyChanged("Station_Capacity_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=229)]
        public string SBS_Stations_Used {
            get {
                return this.sBS_Stations_UsedField;
            }
            set {
                this.sBS_Stations_UsedField = value;
                this.RaisePropertyChanged("SBS_Stations_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=230)]
        public string SBS_Stations_Aval {
            get {
                return this.sBS_Stations_AvalField;
            }
            set {
                this.sBS_Stations_AvalField = value;
                this.RaisePropertyChanged("SBS_Stations_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=231)]
        public string SBS_Stations_Sys_Limit {
            get {
                return this.sBS_Stations_Sys_LimitField;
            }
            set {
                this.sBS_Stations_Sys_LimitField = value;
                this.RaisePropertyChanged("SBS_Stations_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=232)]
        public string Radio_Controllers_Used {
            get {
                return this.radio_Controllers_UsedField;
            }
            set {
                this.radio_Controllers_UsedField = value;
                this.RaisePropertyChanged("Radio_Controllers_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=233)]
        public string Radio_Controllers_Aval {
            get {
                return this.radio_Controllers_AvalField;
            }
            set {
                this.radio_Controllers_AvalField = value;
                this.RaisePropertyChanged("Radio_Controllers_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=234)]
        public string Radio_Ctrlr_Sys_Lim {
            get {
                return this.radio_Ctrlr_Sys_LimField;
            }
            set {
                this.radio_Ctrlr_Sys_LimField = value;
                this.RaisePropertyChanged("Radio_Ctrlr_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=235)]
        public string Wireless_Terminals_Used {
            get {
                return this.wireless_Terminals_UsedField;
            }
            set {
                this.wireless_Terminals_UsedField = value;
                this.RaisePropertyChanged("Wireless_Terminals_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=236)]
        public string Wireless_Terminals_Aval {
            get {
                return this.wireless_Terminals_AvalField;
            }
            set {
                this.wireless_Terminals_AvalField = value;
                this.RaisePropertyChanged("Wireless_Terminals_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=237)]
        public string Wireless_Terml_Sys_Lim {
            get {
                return this.wireless_Terml_Sys_LimField;
            }
            set {
                this.wireless_Terml_Sys_LimField = value;
                this.RaisePropertyChanged("Wireless_Terml_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=238)]
        public string XMobile_Stations_Used {
            get {
                return this.xMobile_Stations_UsedField;
            }
            set {
                this.xMobile_Stations_UsedField = value;
                this.RaisePropertyChanged("XMobile_Stations_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=239)]
        public string XMobile_Stations_Aval {
            get {
                return this.xMobile_Stations_AvalField;
            }
            set {
                this.xMobile_Stations_AvalField = value;
                this.RaisePropertyChanged("XMobile_Stations_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=240)]
        public string XMobile_Sta_Sys_Lim {
            get {
                return this.xMobile_Sta_Sys_LimField;
            }
            set {
                this.xMobile_Sta_Sys_LimField = value;
                this.RaisePropertyChanged("XMobile_Sta_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=241)]
        public string EC500_Used {
            get {
                return this.eC500_UsedField;
            }
            set {
                this.eC500_UsedField = value;
                this.RaisePropertyChanged("EC500_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=242)]
        public string DECT_Used {
            get {
                return this.dECT_UsedField;
            }
            set {
                this.dECT_UsedField = value;
                this.RaisePropertyChanged("DECT_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=243)]
        public string PHS_Used {
            get {
                return this.pHS_UsedField;
            }
            set {
                this.pHS_UsedField = value;
                this.RaisePropertyChanged("PHS_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=244)]
        public string OffPBX_EC500_Used {
            get {
                return this.offPBX_EC500_UsedField;
            }
            set {
                this.offPBX_EC500_UsedField = value;
                this.RaisePropertyChanged("OffPBX_EC500_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=245)]
        public string OffPBX_EC500_Aval {
            get {
                return this.offPBX_EC500_AvalField;
            }
            set {
                this.offPBX_EC500_AvalField = value;
                this.RaisePropertyChanged("OffPBX_EC500_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=246)]
        public string OffPBX_EC500_Sys_Limit {
            get {
                return this.offPBX_EC500_Sys_LimitField;
            }
            set {
                this.offPBX_EC500_Sys_LimitField = value;
                this.RaisePropertyChanged("OffPBX_EC500_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=247)]
        public string OffPBX_OPS_Used {
            get {
                return this.offPBX_OPS_UsedField;
            }
            set {
                this.offPBX_OPS_UsedField = value;
                this.RaisePropertyChanged("OffPBX_OPS_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=248)]
        public string OffPBX_OPS_Aval {
            get {
                return this.offPBX_OPS_AvalField;
            }
            set {
                this.offPBX_OPS_AvalField = value;
                this.RaisePropertyChanged("OffPBX_OPS_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=249)]
        public string OffPBX_OPS_Sys_Limit {
            get {
                return this.offPBX_OPS_Sys_LimitField;
            }
            set {
                this.offPBX_OPS_Sys_LimitField = value;
                this.RaisePropertyChanged("OffPBX_OPS_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=250)]
        public string OffPBX_SCCAN_Used {
            get {
                return this.offPBX_SCCAN_UsedField;
            }
            set {
                this.offPBX_SCCAN_UsedField = value;
                this.RaisePropertyChanged("OffPBX_SCCAN_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=251)]
        public string OffPBX_SCCAN_Aval {
            get {
                return this.offPBX_SCCAN_AvalField;
            }
            set {
                this.offPBX_SCCAN_AvalField = value;
                this.RaisePropertyChanged("OffPBX_SCCAN_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=252)]
        public string OffPBX_SCCAN_Sys_Limit {
            get {
                return this.offPBX_SCCAN_Sys_LimitField;
            }
            set {
                this.offPBX_SCCAN_Sys_LimitField = value;
                this.RaisePropertyChanged("OffPBX_SCCAN_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=253)]
        public string OffPBX_Memory_Used {
            get {
                return this.offPBX_Memory_UsedField;
            }
            set {
                this.offPBX_Memory_UsedField = value;
                this.RaisePropertyChanged("OffPBX_Memory_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=254)]
        public string OffPBX_Memory_Aval {
            get {
                return this.offPBX_Memory_AvalField;
            }
            set {
                this.offPBX_Memory_AvalField = value;
                this.RaisePropertyChanged("OffPBX_Memory_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=255)]
        public string OffPBX_Memory_Sys_Limit {
            get {
                return this.offPBX_Memory_Sys_LimitField;
            }
            set {
                this.offPBX_Memory_Sys_LimitField = value;
                this.RaisePropertyChanged("OffPBX_Memory_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=256)]
        public string IP_Stations_Used {
            get {
                return this.iP_Stations_UsedField;
            }
            set {
                this.iP_Stations_UsedField = value;
                this.RaisePropertyChanged("IP_Stations_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=257)]
        public string IP_Stations_Aval {
            get {
                return this.iP_Stations_AvalField;
            }
            set {
                this.iP_Stations_AvalField = value;
                this.RaisePropertyChanged("IP_Stations_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=258)]
        public string IP_Stations_Sys_Limit {
            get {
                return this.iP_Stations_Sys_LimitField;
            }
            set {
                this.iP_Stations_Sys_LimitField = value;
                this.RaisePropertyChanged("IP_Stations_Sys_Limit");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=259)]
        public string IP_Stationsin_TTI_Used {
            get {
                return this.iP_Stationsin_TTI_UsedField;
            }
            set {
                this.iP_Stationsin_TTI_UsedField = value;
                this.RaisePropertyChanged("IP_Stationsin_TTI_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=260)]
        public string IP_Attendant_Cons_Used {
            get {
                return this.iP_Attendant_Cons_UsedField;
            }
            set {
                this.iP_Attendant_Cons_UsedField = value;
                this.RaisePropertyChanged("IP_Attendant_Cons_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=261)]
        public string IP_Attendant_Cons_Aval {
            get {
                return this.iP_Attendant_Cons_AvalField;
            }
            set {
                this.iP_Attendant_Cons_AvalField = value;
                this.RaisePropertyChanged("IP_Attendant_Cons_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=262)]
        public string IP_Atdt_Cons_Sys_Lim {
            get {
                return this.iP_Atdt_Cons_Sys_LimField;
            }
            set {
                this.iP_Atdt_Cons_Sys_LimField = value;
                this.RaisePropertyChanged("IP_Atdt_Cons_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=263)]
        public string Remote_Offic_Stat_Used {
            get {
                return this.remote_Offic_Stat_UsedField;
            }
            set {
                this.remote_Offic_Stat_UsedField = value;
                this.RaisePropertyChanged("Remote_Offic_Stat_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=264)]
        public string Remote_Offic_Stat_Aval {
            get {
                return this.remote_Offic_Stat_AvalField;
            }
            set {
                this.remote_Offic_Stat_AvalField = value;
                this.RaisePropertyChanged("Remote_Offic_Stat_Aval");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=265)]
        public string Remote_OffcS_tat_Sys_Lim {
            get {
                return this.remote_OffcS_tat_Sys_LimField;
            }
            set {
                this.remote_OffcS_tat_Sys_LimField = value;
                this.RaisePropertyChanged("Remote_OffcS_tat_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=266)]
        public string UnAuth_H323_Stat_Used {
            get {
                return this.unAuth_H323_Stat_UsedField;
            }
            set {
                this.unAuth_H323_Stat_UsedField = value;
                this.RaisePropertyChanged("UnAuth_H323_Stat_Used");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=267)]
        public string UnAuth_H323_Sta_Ava {
            get {
                return this.unAuth_H323_Sta_AvaField;
            }
            set {
                this.unAuth_H323_Sta_AvaField = value;
                this.RaisePropertyChanged("UnAuth_H323_Sta_Ava");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=268)]
        public string UnAuth_H323_Stat_Sys_Lim {
            get {
                return this.unAuth_H323_Stat_Sys_LimField;
            }
            set {
                this.unAuth_H323_Stat_Sys_LimField = value;
                this.RaisePropertyChanged("UnAuth_H323_Stat_Sys_Lim");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=269)]
        public string Software_Load {
            get {
                return this.software_LoadField;
            }
            set {
                this.software_LoadField = value;
                this.RaisePropertyChanged("Software_Load");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=270)]
        public string Memory_Configuration {
            get {
                return this.memory_ConfigurationField;
            }
            set {
                this.memory_ConfigurationField = value;
                this.RaisePropertyChanged("Memory_Configuration");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=271)]
        public string Offer_Catagory {
            get {
                return this.offer_CatagoryField;
            }
            set {
                this.offer_CatagoryField = value;
                this.RaisePropertyChanged("Offer_Catagory");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=272)]
        public string Last_Software_Load {
            get {
                return this.last_Software_LoadField;
            }
            set {
                this.last_Software_LoadField = value;
                this.RaisePropertyChanged("Last_Software_Load");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=273)]
        public string Last_Memory_Config {
            get {
                return this.last_Memory_ConfigField;
            }
            set {
                this.last_Memory_ConfigField = value;
                this.RaisePropertyChanged("Last_Memory_Config");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=274)]
        public string Last_Offer_Catagory {
            get {
                return this.last_Offer_CatagoryField;
            }
            set {
                this.last_Offer_CatagoryField = value;
                this.RaisePropertyChanged("Last_Offer_Catagory");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Current_Reg_ID", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=275)]
        public arrayType[] Current_Reg_ID {
            get {
                return this.current_Reg_IDField;
            }
            set {
                this.current_Reg_IDField = value;
                this.RaisePropertyChanged("Current_Reg_ID");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Current_Reg_Rel", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=276)]
        public arrayType[] Current_Reg_Rel {
            get {
                return this.current_Reg_RelField;
            }
            set {
                this.current_Reg_RelField = value;
                this.RaisePropertyChanged("Current_Reg_Rel");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Current_Reg_Regist", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=277)]
        public arrayType[] Current_Reg_Regist {
            get {
                return this.current_Reg_RegistField;
            }
            set {
                this.current_Reg_RegistField = value;
                this.RaisePropertyChanged("Current_Reg_Regist");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Current_Reg_Avail", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=278)]
        public arrayType[] Current_Reg_Avail {
            get {
                return this.current_Reg_AvailField;
            }
            set {
                this.current_Reg_AvailField = value;
                this.RaisePropertyChanged("Current_Reg_Avail");
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("Current_Reg_Sys_Lim", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=279)]
        public arrayType[] Current_Reg_Sys_Lim {
            get {
                return this.current_Reg_Sys_LimField;
            }
            set {
                this.current_Reg_Sys_LimField = value;
                this.RaisePropertyChanged("Current_Reg_Sys_Lim");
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
