/*
 * Maps rows of ConfiguredSetButton onto the DTOBasic class and pairs that class with a query type.
 * DTOBasic is a property bag: every property has a public getter and setter and carries two column
 * attributes, one unqualified and one from the aliased NPoco namespace, both naming the same
 * column. Copy gives a field-by-field duplicate of a row, and Query takes DTOBasic as its type
 * argument. Nothing here checks values or keeps state beyond each row's own properties.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.View.ConfiguredSetButton
{
    /// <summary>
    /// Serializable marks instances for the runtime serializers. TableOrView and NPoco.TableName
    /// both name ConfiguredSetButton. Under NPoco.ExplicitColumns, only properties carrying
    /// NPoco.Column are mapped, so a new property needs that attribute, plus the matching Column,
    /// to be loaded or saved. Property names drop the underscores, so Appearance_Type becomes
    /// AppearanceType. Nullable types such as Guid? and Byte? let a column hold null. GUID,
    /// SetGUID, ConfSetButtonType, ButtonNumber, ButtonType and ButtonChannel are not nullable, so
    /// on a new instance they start at zero or Guid.Empty.
    /// </summary>
    [Serializable]
    [TableOrView("ConfiguredSetButton")]
    [NPoco.TableName("ConfiguredSetButton")]
    [NPoco.ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
        #region Columns
        /// <summary>
        /// ConfSetButtonType
        /// </summary>
        [Column("ConfSetButtonType")]
        [NPoco.Column("ConfSetButtonType")]
        public Int32 ConfSetButtonType { set; get; }

        /// <summary>
        /// Appearance type
        /// </summary>
        [Column("Appearance_Type")]
        [NPoco.Column("Appearance_Type")]
        public String AppearanceType { set; get; }

        ///<summary>
        ///GUID
        /// </summary>
        [Column("GUID")]
        [NPoco.Column("GUID")]
        public Guid GUID { set; get; }

        ///<summary>
        ///SetGUID
        /// </summary>
        [Column("SetGUID")]
        [NPoco.Column("SetGUID")]
        public Guid SetGUID { set; get; }

        /// <summary>
        /// Button_Number
        /// </summary>
        [Column("Button_Number")]
        [NPoco.Column("Button_Number")]
        public Byte ButtonNumber { set; get; }

        /// <summary>
        /// Button_Type
        /// </summary>
        [Column("Button_Type")]
        [NPoco.Column("Button_Type")]
        public Byte ButtonType { set; get; }

        /// <summary>
        /// Button_Channel
        /// </summary>
        [Column("Button_Channel")]
        [NPoco.Column("Button_Channel")]
        public Byte ButtonChannel { set; get; }

        ///<summary>
        ///NumberPlanListingGUID
        /// </summary>
        [Column("NumberPlanListingGUID")]
        [NPoco.Column("NumberPlanListingGUID")]
        public Guid? NumberPlanListingGUID { set; get; }

        /// <summary>
        /// Key_Dial_Tone_Feature
        /// </summary>
        [Column("Key_Dial_Tone_Feature")]
        [NPoco.Column("Key_Dial_Tone_Feature")]
        public String KeyDialToneFeature { set; get; }

        /// <summary>
        /// Active_Or_Suspended
        /// </summary>
        [Column("Active_Or_Suspended")]
        [NPoco.Column("Active_Or_Suspended")]
        public Byte? ActiveOrSuspended { set; get; }

        /// <summary>
        /// Public_Display_Name
        /// </summary>
        [Column("Public_Display_Name")]
        [NPoco.Column("Public_Display_Name")]
        public String PublicDisplayName { set; get; }

        /// <summary>
        /// Private_Display_Name
        /// </summary>
        [Column("Private_Display_Name")]
        [NPoco.Column("Private_Display_Name")]
        public String PrivateDisplayName { set; get; }

        ///<summary>
        ///IntercomGroupMemberGUID
        /// </summary>
        [Column("IntercomGroupMemberGUID")]
        [NPoco.Column("IntercomGroupMemberGUID")]
        public Guid? IntercomGroupMemberGUID { set; get; }

        ///<summary>
        ///IntercomGroupGUID
        /// </summary>
        [Column("IntercomGroupGUID")]
        [NPoco.Column("IntercomGroupGUID")]
        public Guid? IntercomGroupGUID { set; get; }

        /// <summary>
        /// Intercom_Address
        /// </summary>
        [Column("Intercom_Address")]
        [NPoco.Column("Intercom_Address")]
        public String IntercomAddress { set; get; }

        ///<summary>
        ///CallPickUpGroupMemberGUID
        /// </summary>
        [Column("CallPickUpGroupMemberGUID")]
        [NPoco.Column("CallPickUpGroupMemberGUID")]
        public Guid? CallPickUpGroupMemberGUID { set; get; }
        
        ///<summary>
        ///CallPickUpGroupGUID
        /// </summary>
        [Column("CallPickUpGroupGUID")]
        [NPoco.Column("CallPickUpGroupGUID")]
        public Guid? CallPickUpGroupGUID { set; get; }

        /// <summary>
        /// CPU_Options
        /// </summary>
        [Column("CPU_Options")]
        [NPoco.Column("CPU_Options")]
        public String CPUOptions { set; get; }

        ///<summary>
        ///AutomaticCallDistributionMemberGUID
        /// </summary>
        [Column("AutomaticCallDistributionMemberGUID")]
        [NPoco.Column("AutomaticCallDistributionMemberGUID")]
        public Guid? AutomaticCallDistributionMemberGUID { set; get; }

        ///<summary>
        ///AcdGroupGUID
        /// </summary>
        [Column("AcdGroupGUID")]
        [NPoco.Column("AcdGroupGUID")]
        public Guid? AcdGroupGUID { set; get; }

        /// <summary>
        /// Position
        /// </summary>
        [Column("Position")]
        [NPoco.Column("Position")]
        public Int32? Position { set; get; }

        /// <summary>
        /// Is_Primary
        /// </summary>
        [Column("Is_Primary")]
        [NPoco.Column("Is_Primary")]
        public Boolean? IsPrimary { set; get; }

        ///<summary>
        ///ClassOfServiceGUID
        /// </summary>
        [Column("ClassOfServiceGUID")]
        [NPoco.Column("ClassOfServiceGUID")]
        public Guid? ClassOfServiceGUID { set; get; }

        ///<summary>
        ///COSNameGUID
        /// </summary>
        [Column("COSNameGUID")]
        [NPoco.Column("COSNameGUID")]
        public Guid? COSNameGUID { set; get; }

        ///<summary>
        ///ClassOfRestrictionGUID
        /// </summary>
        [Column("ClassOfRestrictionGUID")]
        [NPoco.Column("ClassOfRestrictionGUID")]
        public Guid? ClassOfRestrictionGUID { set; get; }

        ///<summary>
        ///CORNameGUID
        /// </summary>
        [Column("CORNameGUID")]
        [NPoco.Column("CORNameGUID")]
        public Guid? CORNameGUID { set; get; }
        
        ///<summary>
        ///ClassOfServiceDataGUID
        /// </summary>
        [Column("ClassOfServiceDataGUID")]
        [NPoco.Column("ClassOfServiceDataGUID")]
        public Guid? ClassOfServiceDataGUID { set; get; }
        
        ///<summary>
        ///ClassOfRestrictionDataGUID
        /// </summary>
        [Column("ClassOfRestrictionDataGUID")]
        [NPoco.Column("ClassOfRestrictionDataGUID")]
        public Guid? ClassOfRestrictionDataGUID { set; get; }

        ///<summary>
        ///DirectoryLinePropertiesGUID
        /// </summary>
        [Column("DirectoryLinePropertiesGUID")]
        [NPoco.Column("DirectoryLinePropertiesGUID")]
        public Guid? DirectoryLinePropertiesGUID { set; get; }

        ///<summary>
        ///SwitchGUID
        /// </summary>
        [Column("SwitchGUID")]
        [NPoco.Column("SwitchGUID")]
        public Guid? SwitchGUID { set; get; }

        ///<summary>
        ///PortGUID
        /// </summary>
        [Column("PortGUID")]
        [NPoco.Column("PortGUID")]
        public Guid? PortGUID { set; get; }

        ///<summary>
        ///ClassOfServiceVoiceGUID
        /// </summary>
        [Column("ClassOfServiceVoiceGUID")]
        [NPoco.Column("ClassOfServiceVoiceGUID")]
        public Guid? ClassOfServiceVoiceGUID { set; get; }

        ///<summary>
        ///ClassOfRestrictionVoiceGUID
        /// </summary>
        [Column("ClassOfRestrictionVoiceGUID")]
        [NPoco.Column("ClassOfRestrictionVoiceGUID")]
        public Guid? ClassOfRestrictionVoiceGUID { set; get; }

        ///<summary>
        ///SwitchSpeedDialGroup1GUID
        /// </summary>
        [Column("SwitchSpeedDialGroup1GUID")]
        [NPoco.Column("SwitchSpeedDialGroup1GUID")]
        public Guid? SwitchSpeedDialGroup1GUID { set; get; }

        ///<summary>
        ///SwitchSpeedDialGroup2GUID
        /// </summary>
        [Column("SwitchSpeedDialGroup2GUID")]
        [NPoco.Column("SwitchSpeedDialGroup2GUID")]
        public Guid? SwitchSpeedDialGroup2GUID { set; get; }

        /// <summary>
        /// Customer_Group
        /// </summary>
        [Column("Customer_Group")]
        [NPoco.Column("Customer_Group")]
        public String CustomerGroup { set; get; }

        /// <summary>
        /// Customer_SubGroup
        /// </summary>
        [Column("Customer_SubGroup")]
        [NPoco.Column("Customer_SubGroup")]
        public String CustomerSubGroup { set; get; }

        /// <summary>
        /// CXGRP
        /// </summary>
        [Column("CXGRP")]
        [NPoco.Column("CXGRP")]
        public String CXGRP { set; get; }

        /// <summary>
        /// RAX
        /// </summary>
        [Column("RAX")]
        [NPoco.Column("RAX")]
        public Int32? RAX { set; get; }

        /// <summary>
        /// Ring_Type
        /// </summary>
        [Column("Ring_Type")]
        [NPoco.Column("Ring_Type")]
        public String RingType { set; get; }

        /// <summary>
        /// Password
        /// </summary>
        [Column("Password")]
        [NPoco.Column("Password")]
        public String Password { set; get; }

        /// <summary>
        /// Profile
        /// </summary>
        [Column("Profile")]
        [NPoco.Column("Profile")]
        public String Profile { set; get; }

        ///<summary>
        ///FeaturePackageGUID
        /// </summary>
        [Column("FeaturePackageGUID")]
        [NPoco.Column("FeaturePackageGUID")]
        public Guid? FeaturePackageGUID { set; get; }

        /// <summary>
        /// ILNATT
        /// </summary>
        [Column("ILNATT")]
        [NPoco.Column("ILNATT")]
        public String ILNATT { set; get; }

        /// <summary>
        /// Zone
        /// </summary>
        [Column("Zone")]
        [NPoco.Column("Zone")]
        public String Zone { set; get; }

        /// <summary>
        /// Hunt
        /// </summary>
        [Column("Hunt")]
        [NPoco.Column("Hunt")]
        public String Hunt { set; get; }

        /// <summary>
        /// SIP_Client_Type
        /// </summary>
        [Column("SIP_Client_Type")]
        [NPoco.Column("SIP_Client_Type")]
        public String SIPClientType { set; get; }

        /// <summary>
        /// SIP_EP_Name
        /// </summary>
        [Column("SIP_EP_Name")]
        [NPoco.Column("SIP_EP_Name")]
        public String SIPEPName { set; get; }

        /// <summary>
        /// SIP_VMG_Name
        /// </summary>
        [Column("SIP_VMG_Name")]
        [NPoco.Column("SIP_VMG_Name")]
        public String SIPVMGName { set; get; }

        /// <summary>
        /// SIP_DN
        /// </summary>
        [Column("SIP_DN")]
        [NPoco.Column("SIP_DN")]
        public String SIPDN { set; get; }

        /// <summary>
        /// SIP_Time_Zone
        /// </summary>
        [Column("SIP_Time_Zone")]
        [NPoco.Column("SIP_Time_Zone")]
        public String SIPTimeZone { set; get; }

        /// <summary>
        /// SIP_Location
        /// </summary>
        [Column("SIP_Location")]
        [NPoco.Column("SIP_Location")]
        public String SIPLocation { set; get; }

        /// <summary>
        /// SIP_Package
        /// </summary>
        [Column("SIP_Package")]
        [NPoco.Column("SIP_Package")]
        public String SIPPackage { set; get; }

        /// <summary>
        /// SIP_URI
        /// </summary>
        [Column("SIP_URI")]
        [NPoco.Column("SIP_URI")]
        public String SIPURI { set; get; }

        /// <summary>
        /// SIP_Sub_Domain
        /// </summary>
        [Column("SIP_Sub_Domain")]
        [NPoco.Column("SIP_Sub_Domain")]
        public String SIPSubDomain { set; get; }

        /// <summary>
        /// SIP_Group_DN
        /// </summary>
        [Column("SIP_Group_DN")]
        [NPoco.Column("SIP_Group_DN")]
        public String SIPGroupDN { set; get; }

        /// <summary>
        /// SIP_Group_Type
        /// </summary>
        [Column("SIP_Group_Type")]
        [NPoco.Column("SIP_Group_Type")]
        public String SIPGroupType { set; get; }

        /// <summary>
        /// CICM_User
        /// </summary>
        [Column("CICM_User")]
        [NPoco.Column("CICM_User")]
        public String CICMUser { set; get; }

        /// <summary>
        /// Enterprise
        /// </summary>
        [Column("Enterprise")]
        [NPoco.Column("Enterprise")]
        public String Enterprise { set; get; }

        ///<summary>
        ///LineClassCodeGUID
        /// </summary>
        [Column("LineClassCodeGUID")]
        [NPoco.Column("LineClassCodeGUID")]
        public Guid? LineClassCodeGUID { set; get; }

        ///<summary>
        ///DataLineClassCodeGUID
        /// </summary>
        [Column("DataLineClassCodeGUID")]
        [NPoco.Column("DataLineClassCodeGUID")]
        public Guid? DataLineClassCodeGUID { set; get; }

        /// <summary>
        /// Switch_Hunt_Group
        /// </summary>
        [Column("Switch_Hunt_Group")]
        [NPoco.Column("Switch_Hunt_Group")]
        public String SwitchHuntGroup { set; get; }

        /// <summary>
        /// LHK
        /// </summary>
        [Column("LHK")]
        [NPoco.Column("LHK")]
        public String LHK { set; get; }

        /// <summary>
        /// FDN
        /// </summary>
        [Column("FDN")]
        [NPoco.Column("FDN")]
        public String FDN { set; get; }

        /// <summary>
        /// DES
        /// </summary>
        [Column("DES")]
        [NPoco.Column("DES")]
        public String DES { set; get; }

        /// <summary>
        /// LNRS
        /// </summary>
        [Column("LNRS")]
        [NPoco.Column("LNRS")]
        public String LNRS { set; get; }

        /// <summary>
        /// LPK
        /// </summary>
        [Column("LPK")]
        [NPoco.Column("LPK")]
        public String LPK { set; get; }

        /// <summary>
        /// RCO
        /// </summary>
        [Column("RCO")]
        [NPoco.Column("RCO")]
        public Byte? RCO { set; get; }

        /// <summary>
        /// AST
        /// </summary>
        [Column("AST")]
        [NPoco.Column("AST")]
        public String AST { set; get; }

        /// <summary>
        /// IAPG
        /// </summary>
        [Column("IAPG")]
        [NPoco.Column("IAPG")]
        public Byte? IAPG { set; get; }

        /// <summary>
        /// VoiceMail
        /// </summary>
        [Column("VoiceMail")]
        [NPoco.Column("VoiceMail")]
        public String VoiceMail { set; get; }

        ///<summary>
        ///DirectoryLineGUID
        /// </summary>
        [Column("DirectoryLineGUID")]
        [NPoco.Column("DirectoryLineGUID")]
        public Guid? DirectoryLineGUID { set; get; }

        ///<summary>
        ///PrimaryDirectoryLineListingGUID
        /// </summary>
        [Column("PrimaryDirectoryLineListingGUID")]
        [NPoco.Column("PrimaryDirectoryLineListingGUID")]
        public Guid? PrimaryDirectoryLineListingGUID { set; get; }

        /// <summary>
        /// SetButtonGUID
        /// </summary>
        [Column("SetButtonGUID")]
        [NPoco.Column("SetButtonGUID")]
        public Guid? SetButtonGUID { set; get; }

        /// <summary>
        /// DirLinePropsGUID
        /// </summary>
        [Column("DirLinePropsGUID")]
        [NPoco.Column("DirLinePropsGUID")]
        public Guid? DirLinePropsGUID { set; get; }

        /// <summary>
        /// Trouble_Priority
        /// </summary>
        [Column("Trouble_Priority")]
        [NPoco.Column("Trouble_Priority")]
        public String TroublePriority { set; get; }

        /// <summary>
        /// Yearly_Audit_Date
        /// </summary>
        [Column("Yearly_Audit_Date")]
        [NPoco.Column("Yearly_Audit_Date")]
        public DateTime? YearlyAuditDate { set; get; }

        /// <summary>
        /// Install_Date
        /// </summary>
        [Column("Install_Date")]
        [NPoco.Column("Install_Date")]
        public DateTime? InstallDate { set; get; }

        /// <summary>
        /// Personnel
        /// </summary>
        [Column("Personnel")]
        [NPoco.Column("Personnel")]
        public String Personnel { set; get; }

        /// <summary>
        /// Job_Description
        /// </summary>
        [Column("Job_Description")]
        [NPoco.Column("Job_Description")]
        public String JobDescription { set; get; }

        /// <summary>
        /// Office_Symbol
        /// </summary>
        [Column("Office_Symbol")]
        [NPoco.Column("Office_Symbol")]
        public String OfficeSymbol { set; get; }

        /// <summary>
        /// Contact_Phone_Number
        /// </summary>
        [Column("Contact_Phone_Number")]
        [NPoco.Column("Contact_Phone_Number")]
        public String ContactPhoneNumber { set; get; }

        /// <summary>
        /// Key_Word
        /// </summary>
        [Column("Key_Word")]
        [NPoco.Column("Key_Word")]
        public String KeyWord { set; get; }

        /// <summary>
        /// Long_Display_Name
        /// </summary>
        [Column("Long_Display_Name")]
        [NPoco.Column("Long_Display_Name")]
        public String LongDisplayName { set; get; }

        /// <summary>
        /// Publishing
        /// </summary>
        [Column("Publishing")]
        [NPoco.Column("Publishing")]
        public Byte? Publishing { set; get; }

        /// <summary>
        /// Alt_Number
        /// </summary>
        [Column("Alt_Number")]
        [NPoco.Column("Alt_Number")]
        public String AltNumber { set; get; }

        /// <summary>
        /// Directory_Misc_1
        /// </summary>
        [Column("Directory_Misc_1")]
        [NPoco.Column("Directory_Misc_1")]
        public String DirectoryMisc1 { set; get; }

        /// <summary>
        /// Directory_Misc_2
        /// </summary>
        [Column("Directory_Misc_2")]
        [NPoco.Column("Directory_Misc_2")]
        public String DirectoryMisc2 { set; get; }

        /// <summary>
        /// Directory_Misc_3
        /// </summary>
        [Column("Directory_Misc_3")]
        [NPoco.Column("Directory_Misc_3")]
        public String DirectoryMisc3 { set; get; }

        /// <summary>
        /// Directory_Misc_4
        /// </summary>
        [Column("Directory_Misc_4")]
        [NPoco.Column("Directory_Misc_4")]
        public String DirectoryMisc4 { set; get; }

        /// <summary>
        /// Directory_Misc_5
        /// </summary>
        [Column("Directory_Misc_5")]
        [NPoco.Column("Directory_Misc_5")]
        public String DirectoryMisc5 { set; get; }

        /// <summary>
        /// Directory_Misc_6
        /// </summary>
        [Column("Directory_Misc_6")]
        [NPoco.Column("Directory_Misc_6")]
        public String DirectoryMisc6 { set; get; }

        /// <summary>
        /// Directory_Misc_7
        /// </summary>
        [Column("Directory_Misc_7")]
        [NPoco.Column("Directory_Misc_7")]
        public String DirectoryMisc7 { set; get; }

        /// <summary>
        /// Directory_Misc_8
        /// </summary>
        [Column("Directory_Misc_8")]
        [NPoco.Column("Directory_Misc_8")]
        public String DirectoryMisc8 { set; get; }

        /// <summary>
        /// Directory_Misc_9
        /// </summary>
        [Column("Directory_Misc_9")]
        [NPoco.Column("Directory_Misc_9")]
        public String DirectoryMisc9 { set; get; }

        /// <summary>
        /// Directory_Misc_10
        /// </summary>
        [Column("Directory_Misc_10")]
        [NPoco.Column("Directory_Misc_10")]
        public String DirectoryMisc10 { set; get; }

        /// <summary>
        /// Call_Appearance_Number
        /// </summary>
        [Column("Call_Appearance_Number")]
        [NPoco.Column("Call_Appearance_Number")]
        public Byte? CallAppearanceNumber { set; get; }
        #endregion
        //-----------------------------------------
        public  DTOBasic Copy()
        {
            // MemberwiseClone makes a shallow copy, which here is a fully independent one. Every
            // property is a value type, a nullable value type or an immutable String, so changing
            // a property on the copy leaves the original as it was. If a property of a mutable
            // reference type were added, the two objects would share it. The cast is needed
            // because MemberwiseClone returns object.
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Adds no members of its own. All its behaviour comes from CommonQuery, and the type argument
    /// supplies DTOBasic to it.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {

    }
}
