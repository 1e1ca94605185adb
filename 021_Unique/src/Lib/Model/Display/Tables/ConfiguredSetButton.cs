/*
 * Maps one row of the ConfiguredSetButton table onto a flat .NET object with one property per
 * column, through the NPoco attributes and the CairsDBRecord base class. Each property keeps its
 * value in a private backing field named after it with a leading underscore. Each setter stores
 * the value first and then passes the column's own name to the inherited MarkColumnModified, so
 * the class's modified-column set is built up one assignment at a time. The class has no logic of
 * its own beyond that pairing, no constructor and no validation; every range or null rule comes
 * only from the property's .NET type.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Serializable makes the private backing fields the state that binary serialization captures.
    /// TableName binds the class to the ConfiguredSetButton table. ExplicitColumns means NPoco maps
    /// only members carrying [Column], so a new property added without that attribute is never read
    /// from or written to the table. DisplayModel is a project attribute whose effect is not
    /// visible here.
    /// </summary>
    [Serializable]
    [TableName("ConfiguredSetButton")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConfiguredSetButton : CairsDBRecord<ConfiguredSetButton>
    {
        /// <summary>
        /// Backing fields hold the values directly; the [Column] attribute sits on the property,
        /// not the field, so mapping goes through the property. Code that writes a backing field
        /// directly bypasses MarkColumnModified and that column is not recorded as modified.
        /// </summary>
        private int _ConfSetButtonType;
        /// <summary>
        /// The column name appears twice for every property: in the [Column] attribute and as the
        /// string passed to MarkColumnModified. Both literals must stay identical; renaming one
        /// alone leaves the mapped column and the column reported as modified out of step.
        /// </summary>
        [Column("ConfSetButtonType")]
        public int ConfSetButtonType
        {
            get { return _ConfSetButtonType; }
            // The setter does not compare the new value with the old one, so assigning the current
            // value again, for example setting 3 when it already holds 3, still passes
            // "ConfSetButtonType" to MarkColumnModified.
            set { _ConfSetButtonType = value; MarkColumnModified("ConfSetButtonType"); }
        }

        /// <summary>
        /// Strings are stored exactly as given: null, empty and untrimmed values all pass through,
        /// and no length is checked before the column is marked.
        /// </summary>
        private string _Appearance_Type;
        [Column("Appearance_Type")]
        public string Appearance_Type
        {
            get { return _Appearance_Type; }
            set { _Appearance_Type = value; MarkColumnModified("Appearance_Type"); }
        }

        /// <summary>
        /// A non-nullable Guid cannot hold null, so this property always has some value. Nothing in
        /// this class creates or assigns it; the value comes from a loaded row or from the caller.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// SetGUID is a plain Guid, unlike the many Guid? reference columns below, so it cannot
        /// express the absence of a linked set; a caller has to assign a real value before the row
        /// is saved.
        /// </summary>
        private System.Guid _SetGUID;
        [Column("SetGUID")]
        public System.Guid SetGUID
        {
            get { return _SetGUID; }
            set { _SetGUID = value; MarkColumnModified("SetGUID"); }
        }

        /// <summary>
        /// Button_Number, Button_Type and Button_Channel are bytes, limited to 0 through 255.
        /// Passing a larger int needs an explicit cast, which in an unchecked context wraps; for
        /// example (byte)300 stores 44 and marks the column with that value.
        /// </summary>
        private byte _Button_Number;
        [Column("Button_Number")]
        public byte Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        /// <summary>
        /// The setter accepts any byte; no set of allowed button types is enforced here, so any
        /// such rule has to live in the callers.
        /// </summary>
        private byte _Button_Type;
        [Column("Button_Type")]
        public byte Button_Type
        {
            get { return _Button_Type; }
            set { _Button_Type = value; MarkColumnModified("Button_Type"); }
        }

        /// <summary>
        /// Like the other byte columns, this non-nullable byte can never hold null and starts at 0
        /// on a new instance.
        /// </summary>
        private byte _Button_Channel;
        [Column("Button_Channel")]
        public byte Button_Channel
        {
            get { return _Button_Channel; }
            set { _Button_Channel = value; MarkColumnModified("Button_Channel"); }
        }

        /// <summary>
        /// Nullable references can be set back to null; that assignment also passes the column name
        /// to MarkColumnModified, so clearing a link is recorded the same way as setting one.
        /// </summary>
        private System.Guid? _NumberPlanListingGUID;
        [Column("NumberPlanListingGUID")]
        public System.Guid? NumberPlanListingGUID
        {
            get { return _NumberPlanListingGUID; }
            set { _NumberPlanListingGUID = value; MarkColumnModified("NumberPlanListingGUID"); }
        }

        private string _Key_Dial_Tone_Feature;
        [Column("Key_Dial_Tone_Feature")]
        public string Key_Dial_Tone_Feature
        {
            get { return _Key_Dial_Tone_Feature; }
            set { _Key_Dial_Tone_Feature = value; MarkColumnModified("Key_Dial_Tone_Feature"); }
        }

        /// <summary>
        /// A byte? here has three kinds of state: null or any value 0 through 255. Which values
        /// mean active and which mean suspended is not decided in this class.
        /// </summary>
        private byte? _Active_Or_Suspended;
        [Column("Active_Or_Suspended")]
        public byte? Active_Or_Suspended
        {
            get { return _Active_Or_Suspended; }
            set { _Active_Or_Suspended = value; MarkColumnModified("Active_Or_Suspended"); }
        }

        private string _Public_Display_Name;
        [Column("Public_Display_Name")]
        public string Public_Display_Name
        {
            get { return _Public_Display_Name; }
            set { _Public_Display_Name = value; MarkColumnModified("Public_Display_Name"); }
        }

        private string _Private_Display_Name;
        [Column("Private_Display_Name")]
        public string Private_Display_Name
        {
            get { return _Private_Display_Name; }
            set { _Private_Display_Name = value; MarkColumnModified("Private_Display_Name"); }
        }

        /// <summary>
        /// The intercom member and group identifiers are separate columns; nothing here keeps them
        /// consistent, so a member GUID may be set while the group GUID stays null, or the reverse.
        /// </summary>
        private System.Guid? _IntercomGroupMemberGUID;
        [Column("IntercomGroupMemberGUID")]
        public System.Guid? IntercomGroupMemberGUID
        {
            get { return _IntercomGroupMemberGUID; }
            set { _IntercomGroupMemberGUID = value; MarkColumnModified("IntercomGroupMemberGUID"); }
        }

        private System.Guid? _IntercomGroupGUID;
        [Column("IntercomGroupGUID")]
        public System.Guid? IntercomGroupGUID
        {
            get { return _IntercomGroupGUID; }
            set { _IntercomGroupGUID = value; MarkColumnModified("IntercomGroupGUID"); }
        }

        private string _Intercom_Address;
        [Column("Intercom_Address")]
        public string Intercom_Address
        {
            get { return _Intercom_Address; }
            set { _Intercom_Address = value; MarkColumnModified("Intercom_Address"); }
        }

        /// <summary>
        /// Like the intercom pair, the call pick-up member and group columns are set and marked
        /// independently of each other.
        /// </summary>
        private System.Guid? _CallPickUpGroupMemberGUID;
        [Column("CallPickUpGroupMemberGUID")]
        public System.Guid? CallPickUpGroupMemberGUID
        {
            get { return _CallPickUpGroupMemberGUID; }
            set { _CallPickUpGroupMemberGUID = value; MarkColumnModified("CallPickUpGroupMemberGUID"); }
        }

        private System.Guid? _CallPickUpGroupGUID;
        [Column("CallPickUpGroupGUID")]
        public System.Guid? CallPickUpGroupGUID
        {
            get { return _CallPickUpGroupGUID; }
            set { _CallPickUpGroupGUID = value; MarkColumnModified("CallPickUpGroupGUID"); }
        }

        private string _CPU_Options;
        [Column("CPU_Options")]
        public string CPU_Options
        {
            get { return _CPU_Options; }
            set { _CPU_Options = value; MarkColumnModified("CPU_Options"); }
        }

        /// <summary>
        /// The automatic call distribution member and group columns also move independently;
        /// setting one never touches the other.
        /// </summary>
        private System.Guid? _AutomaticCallDistributionMemberGUID;
        [Column("AutomaticCallDistributionMemberGUID")]
        public System.Guid? AutomaticCallDistributionMemberGUID
        {
            get { return _AutomaticCallDistributionMemberGUID; }
            set { _AutomaticCallDistributionMemberGUID = value; MarkColumnModified("AutomaticCallDistributionMemberGUID"); }
        }

        private System.Guid? _AcdGroupGUID;
        [Column("AcdGroupGUID")]
        public System.Guid? AcdGroupGUID
        {
            get { return _AcdGroupGUID; }
            set { _AcdGroupGUID = value; MarkColumnModified("AcdGroupGUID"); }
        }

        /// <summary>
        /// Position is int?, so null is distinct from 0; no range, ordering or uniqueness among the
        /// buttons of one set is checked here.
        /// </summary>
        private int? _Position;
        [Column("Position")]
        public int? Position
        {
            get { return _Position; }
            set { _Position = value; MarkColumnModified("Position"); }
        }

        /// <summary>
        /// bool? gives three states, true, false and null, so code reading Is_Primary has to treat
        /// null separately from false.
        /// </summary>
        private bool? _Is_Primary;
        [Column("Is_Primary")]
        public bool? Is_Primary
        {
            get { return _Is_Primary; }
            set { _Is_Primary = value; MarkColumnModified("Is_Primary"); }
        }

        /// <summary>
        /// The class of service and class of restriction columns, with their name, data and voice
        /// variants, are each their own property; changing one marks only that column, so related
        /// columns are not cleared or updated along with it.
        /// </summary>
        private System.Guid? _ClassOfServiceGUID;
        [Column("ClassOfServiceGUID")]
        public System.Guid? ClassOfServiceGUID
        {
            get { return _ClassOfServiceGUID; }
            set { _ClassOfServiceGUID = value; MarkColumnModified("ClassOfServiceGUID"); }
        }

        private System.Guid? _COSNameGUID;
        [Column("COSNameGUID")]
        public System.Guid? COSNameGUID
        {
            get { return _COSNameGUID; }
            set { _COSNameGUID = value; MarkColumnModified("COSNameGUID"); }
        }

        private System.Guid? _ClassOfRestrictionGUID;
        [Column("ClassOfRestrictionGUID")]
        public System.Guid? ClassOfRestrictionGUID
        {
            get { return _ClassOfRestrictionGUID; }
            set { _ClassOfRestrictionGUID = value; MarkColumnModified("ClassOfRestrictionGUID"); }
        }

        private System.Guid? _CORNameGUID;
        [Column("CORNameGUID")]
        public System.Guid? CORNameGUID
        {
            get { return _CORNameGUID; }
            set { _CORNameGUID = value; MarkColumnModified("CORNameGUID"); }
        }

        private System.Guid? _ClassOfServiceDataGUID;
        [Column("ClassOfServiceDataGUID")]
        public System.Guid? ClassOfServiceDataGUID
        {
            get { return _ClassOfServiceDataGUID; }
            set { _ClassOfServiceDataGUID = value; MarkColumnModified("ClassOfServiceDataGUID"); }
        }

        private System.Guid? _ClassOfRestrictionDataGUID;
        [Column("ClassOfRestrictionDataGUID")]
        public System.Guid? ClassOfRestrictionDataGUID
        {
            get { return _ClassOfRestrictionDataGUID; }
            set { _ClassOfRestrictionDataGUID = value; MarkColumnModified("ClassOfRestrictionDataGUID"); }
        }

        /// <summary>
        /// DirectoryLinePropertiesGUID and DirLinePropsGUID further down are two separate columns
        /// with separate backing fields; the code does not link them, so each has to be assigned on
        /// its own.
        /// </summary>
        private System.Guid? _DirectoryLinePropertiesGUID;
        [Column("DirectoryLinePropertiesGUID")]
        public System.Guid? DirectoryLinePropertiesGUID
        {
            get { return _DirectoryLinePropertiesGUID; }
            set { _DirectoryLinePropertiesGUID = value; MarkColumnModified("DirectoryLinePropertiesGUID"); }
        }

        /// <summary>
        /// The switch and port references are independent nullable columns; nothing here checks
        /// that a port belongs to the given switch.
        /// </summary>
        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid? _PortGUID;
        [Column("PortGUID")]
        public System.Guid? PortGUID
        {
            get { return _PortGUID; }
            set { _PortGUID = value; MarkColumnModified("PortGUID"); }
        }

        private System.Guid? _ClassOfServiceVoiceGUID;
        [Column("ClassOfServiceVoiceGUID")]
        public System.Guid? ClassOfServiceVoiceGUID
        {
            get { return _ClassOfServiceVoiceGUID; }
            set { _ClassOfServiceVoiceGUID = value; MarkColumnModified("ClassOfServiceVoiceGUID"); }
        }

        private System.Guid? _ClassOfRestrictionVoiceGUID;
        [Column("ClassOfRestrictionVoiceGUID")]
        public System.Guid? ClassOfRestrictionVoiceGUID
        {
            get { return _ClassOfRestrictionVoiceGUID; }
            set { _ClassOfRestrictionVoiceGUID = value; MarkColumnModified("ClassOfRestrictionVoiceGUID"); }
        }

        /// <summary>
        /// The two speed dial group columns are separate properties with separate backing fields;
        /// setting group 1 leaves group 2 unchanged and unmarked.
        /// </summary>
        private System.Guid? _SwitchSpeedDialGroup1GUID;
        [Column("SwitchSpeedDialGroup1GUID")]
        public System.Guid? SwitchSpeedDialGroup1GUID
        {
            get { return _SwitchSpeedDialGroup1GUID; }
            set { _SwitchSpeedDialGroup1GUID = value; MarkColumnModified("SwitchSpeedDialGroup1GUID"); }
        }

        private System.Guid? _SwitchSpeedDialGroup2GUID;
        [Column("SwitchSpeedDialGroup2GUID")]
        public System.Guid? SwitchSpeedDialGroup2GUID
        {
            get { return _SwitchSpeedDialGroup2GUID; }
            set { _SwitchSpeedDialGroup2GUID = value; MarkColumnModified("SwitchSpeedDialGroup2GUID"); }
        }

        private string _Customer_Group;
        [Column("Customer_Group")]
        public string Customer_Group
        {
            get { return _Customer_Group; }
            set { _Customer_Group = value; MarkColumnModified("Customer_Group"); }
        }

        private string _Customer_SubGroup;
        [Column("Customer_SubGroup")]
        public string Customer_SubGroup
        {
            get { return _Customer_SubGroup; }
            set { _Customer_SubGroup = value; MarkColumnModified("Customer_SubGroup"); }
        }

        private string _CXGRP;
        [Column("CXGRP")]
        public string CXGRP
        {
            get { return _CXGRP; }
            set { _CXGRP = value; MarkColumnModified("CXGRP"); }
        }

        /// <summary>
        /// RAX is int?, so the full int range or null is accepted without any bound check.
        /// </summary>
        private int? _RAX;
        [Column("RAX")]
        public int? RAX
        {
            get { return _RAX; }
            set { _RAX = value; MarkColumnModified("RAX"); }
        }

        private string _Ring_Type;
        [Column("Ring_Type")]
        public string Ring_Type
        {
            get { return _Ring_Type; }
            set { _Ring_Type = value; MarkColumnModified("Ring_Type"); }
        }

        /// <summary>
        /// Password follows the same pattern as the other string columns: the setter stores the
        /// given string unchanged and marks the column, with no transformation here.
        /// </summary>
        private string _Password;
        [Column("Password")]
        public string Password
        {
            get { return _Password; }
            set { _Password = value; MarkColumnModified("Password"); }
        }

        private string _Profile;
        [Column("Profile")]
        public string Profile
        {
            get { return _Profile; }
            set { _Profile = value; MarkColumnModified("Profile"); }
        }

        private System.Guid? _FeaturePackageGUID;
        [Column("FeaturePackageGUID")]
        public System.Guid? FeaturePackageGUID
        {
            get { return _FeaturePackageGUID; }
            set { _FeaturePackageGUID = value; MarkColumnModified("FeaturePackageGUID"); }
        }

        private string _ILNATT;
        [Column("ILNATT")]
        public string ILNATT
        {
            get { return _ILNATT; }
            set { _ILNATT = value; MarkColumnModified("ILNATT"); }
        }

        private string _Zone;
        [Column("Zone")]
        public string Zone
        {
            get { return _Zone; }
            set { _Zone = value; MarkColumnModified("Zone"); }
        }

        private string _Hunt;
        [Column("Hunt")]
        public string Hunt
        {
            get { return _Hunt; }
            set { _Hunt = value; MarkColumnModified("Hunt"); }
        }

        /// <summary>
        /// The SIP_ columns form a block of plain strings; none is derived from another, so filling
        /// in SIP_DN, for example, does not set SIP_URI.
        /// </summary>
        private string _SIP_Client_Type;
        [Column("SIP_Client_Type")]
        public string SIP_Client_Type
        {
            get { return _SIP_Client_Type; }
            set { _SIP_Client_Type = value; MarkColumnModified("SIP_Client_Type"); }
        }

        private string _SIP_EP_Name;
        [Column("SIP_EP_Name")]
        public string SIP_EP_Name
        {
            get { return _SIP_EP_Name; }
            set { _SIP_EP_Name = value; MarkColumnModified("SIP_EP_Name"); }
        }

        private string _SIP_VMG_Name;
        [Column("SIP_VMG_Name")]
        public string SIP_VMG_Name
        {
            get { return _SIP_VMG_Name; }
            set { _SIP_VMG_Name = value; MarkColumnModified("SIP_VMG_Name"); }
        }

        private string _SIP_DN;
        [Column("SIP_DN")]
        public string SIP_DN
        {
            get { return _SIP_DN; }
            set { _SIP_DN = value; MarkColumnModified("SIP_DN"); }
        }

        private string _SIP_Time_Zone;
        [Column("SIP_Time_Zone")]
        public string SIP_Time_Zone
        {
            get { return _SIP_Time_Zone; }
            set { _SIP_Time_Zone = value; MarkColumnModified("SIP_Time_Zone"); }
        }

        private string _SIP_Location;
        [Column("SIP_Location")]
        public string SIP_Location
        {
            get { return _SIP_Location; }
            set { _SIP_Location = value; MarkColumnModified("SIP_Location"); }
        }

        private string _SIP_Package;
        [Column("SIP_Package")]
        public string SIP_Package
        {
            get { return _SIP_Package; }
            set { _SIP_Package = value; MarkColumnModified("SIP_Package"); }
        }

        private string _SIP_URI;
        [Column("SIP_URI")]
        public string SIP_URI
        {
            get { return _SIP_URI; }
            set { _SIP_URI = value; MarkColumnModified("SIP_URI"); }
        }

        private string _SIP_Sub_Domain;
        [Column("SIP_Sub_Domain")]
        public string SIP_Sub_Domain
        {
            get { return _SIP_Sub_Domain; }
            set { _SIP_Sub_Domain = value; MarkColumnModified("SIP_Sub_Domain"); }
        }

        private string _SIP_Group_DN;
        [Column("SIP_Group_DN")]
        public string SIP_Group_DN
        {
            get { return _SIP_Group_DN; }
            set { _SIP_Group_DN = value; MarkColumnModified("SIP_Group_DN"); }
        }

        private string _SIP_Group_Type;
        [Column("SIP_Group_Type")]
        public string SIP_Group_Type
        {
            get { return _SIP_Group_Type; }
            set { _SIP_Group_Type = value; MarkColumnModified("SIP_Group_Type"); }
        }

        private string _CICM_User;
        [Column("CICM_User")]
        public string CICM_User
        {
            get { return _CICM_User; }
            set { _CICM_User = value; MarkColumnModified("CICM_User"); }
        }

        private string _Enterprise;
        [Column("Enterprise")]
        public string Enterprise
        {
            get { return _Enterprise; }
            set { _Enterprise = value; MarkColumnModified("Enterprise"); }
        }

        /// <summary>
        /// The voice and data line class code references are separate nullable columns, each marked
        /// only when its own setter runs.
        /// </summary>
        private System.Guid? _LineClassCodeGUID;
        [Column("LineClassCodeGUID")]
        public System.Guid? LineClassCodeGUID
        {
            get { return _LineClassCodeGUID; }
            set { _LineClassCodeGUID = value; MarkColumnModified("LineClassCodeGUID"); }
        }

        private System.Guid? _DataLineClassCodeGUID;
        [Column("DataLineClassCodeGUID")]
        public System.Guid? DataLineClassCodeGUID
        {
            get { return _DataLineClassCodeGUID; }
            set { _DataLineClassCodeGUID = value; MarkColumnModified("DataLineClassCodeGUID"); }
        }

        private string _Switch_Hunt_Group;
        [Column("Switch_Hunt_Group")]
        public string Switch_Hunt_Group
        {
            get { return _Switch_Hunt_Group; }
            set { _Switch_Hunt_Group = value; MarkColumnModified("Switch_Hunt_Group"); }
        }

        private string _LHK;
        [Column("LHK")]
        public string LHK
        {
            get { return _LHK; }
            set { _LHK = value; MarkColumnModified("LHK"); }
        }

        private string _FDN;
        [Column("FDN")]
        public string FDN
        {
            get { return _FDN; }
            set { _FDN = value; MarkColumnModified("FDN"); }
        }

        private string _DES;
        [Column("DES")]
        public string DES
        {
            get { return _DES; }
            set { _DES = value; MarkColumnModified("DES"); }
        }

        private string _LNRS;
        [Column("LNRS")]
        public string LNRS
        {
            get { return _LNRS; }
            set { _LNRS = value; MarkColumnModified("LNRS"); }
        }

        private string _LPK;
        [Column("LPK")]
        public string LPK
        {
            get { return _LPK; }
            set { _LPK = value; MarkColumnModified("LPK"); }
        }

        /// <summary>
        /// RCO and IAPG are byte? columns: null or 0 through 255, with the same wrap-on-cast
        /// behaviour as the other byte columns when an int is cast into them.
        /// </summary>
        private byte? _RCO;
        [Column("RCO")]
        public byte? RCO
        {
            get { return _RCO; }
            set { _RCO = value; MarkColumnModified("RCO"); }
        }

        private string _AST;
        [Column("AST")]
        public string AST
        {
            get { return _AST; }
            set { _AST = value; MarkColumnModified("AST"); }
        }

        private byte? _IAPG;
        [Column("IAPG")]
        public byte? IAPG
        {
            get { return _IAPG; }
            set { _IAPG = value; MarkColumnModified("IAPG"); }
        }

        private string _VoiceMail;
        [Column("VoiceMail")]
        public string VoiceMail
        {
            get { return _VoiceMail; }
            set { _VoiceMail = value; MarkColumnModified("VoiceMail"); }
        }

        /// <summary>
        /// DirectoryLineGUID, PrimaryDirectoryLineListingGUID and SetButtonGUID are separate
        /// optional references, each null until assigned.
        /// </summary>
        private System.Guid? _DirectoryLineGUID;
        [Column("DirectoryLineGUID")]
        public System.Guid? DirectoryLineGUID
        {
            get { return _DirectoryLineGUID; }
            set { _DirectoryLineGUID = value; MarkColumnModified("DirectoryLineGUID"); }
        }

        private System.Guid? _PrimaryDirectoryLineListingGUID;
        [Column("PrimaryDirectoryLineListingGUID")]
        public System.Guid? PrimaryDirectoryLineListingGUID
        {
            get { return _PrimaryDirectoryLineListingGUID; }
            set { _PrimaryDirectoryLineListingGUID = value; MarkColumnModified("PrimaryDirectoryLineListingGUID"); }
        }

        private System.Guid? _SetButtonGUID;
        [Column("SetButtonGUID")]
        public System.Guid? SetButtonGUID
        {
            get { return _SetButtonGUID; }
            set { _SetButtonGUID = value; MarkColumnModified("SetButtonGUID"); }
        }

        private System.Guid? _DirLinePropsGUID;
        [Column("DirLinePropsGUID")]
        public System.Guid? DirLinePropsGUID
        {
            get { return _DirLinePropsGUID; }
            set { _DirLinePropsGUID = value; MarkColumnModified("DirLinePropsGUID"); }
        }

        private string _Trouble_Priority;
        [Column("Trouble_Priority")]
        public string Trouble_Priority
        {
            get { return _Trouble_Priority; }
            set { _Trouble_Priority = value; MarkColumnModified("Trouble_Priority"); }
        }

        /// <summary>
        /// DateTime? values are stored exactly as given; the setter does not normalize the
        /// DateTimeKind or strip the time part, so a value with a time of day keeps it.
        /// </summary>
        private System.DateTime? _Yearly_Audit_Date;
        [Column("Yearly_Audit_Date")]
        public System.DateTime? Yearly_Audit_Date
        {
            get { return _Yearly_Audit_Date; }
            set { _Yearly_Audit_Date = value; MarkColumnModified("Yearly_Audit_Date"); }
        }

        /// <summary>
        /// Install_Date is independent of Yearly_Audit_Date; no ordering between the two dates is
        /// enforced here.
        /// </summary>
        private System.DateTime? _Install_Date;
        [Column("Install_Date")]
        public System.DateTime? Install_Date
        {
            get { return _Install_Date; }
            set { _Install_Date = value; MarkColumnModified("Install_Date"); }
        }

        private string _Personnel;
        [Column("Personnel")]
        public string Personnel
        {
            get { return _Personnel; }
            set { _Personnel = value; MarkColumnModified("Personnel"); }
        }

        private string _Job_Description;
        [Column("Job_Description")]
        public string Job_Description
        {
            get { return _Job_Description; }
            set { _Job_Description = value; MarkColumnModified("Job_Description"); }
        }

        private string _Office_Symbol;
        [Column("Office_Symbol")]
        public string Office_Symbol
        {
            get { return _Office_Symbol; }
            set { _Office_Symbol = value; MarkColumnModified("Office_Symbol"); }
        }

        private string _Contact_Phone_Number;
        [Column("Contact_Phone_Number")]
        public string Contact_Phone_Number
        {
            get { return _Contact_Phone_Number; }
            set { _Contact_Phone_Number = value; MarkColumnModified("Contact_Phone_Number"); }
        }

        private string _Key_Word;
        [Column("Key_Word")]
        public string Key_Word
        {
            get { return _Key_Word; }
            set { _Key_Word = value; MarkColumnModified("Key_Word"); }
        }

        private string _Long_Display_Name;
        [Column("Long_Display_Name")]
        public string Long_Display_Name
        {
            get { return _Long_Display_Name; }
            set { _Long_Display_Name = value; MarkColumnModified("Long_Display_Name"); }
        }

        /// <summary>
        /// Publishing is byte?, holding null or 0 through 255; what each value means is not defined
        /// in this class.
        /// </summary>
        private byte? _Publishing;
        [Column("Publishing")]
        public byte? Publishing
        {
            get { return _Publishing; }
            set { _Publishing = value; MarkColumnModified("Publishing"); }
        }

        private string _Alt_Number;
        [Column("Alt_Number")]
        public string Alt_Number
        {
            get { return _Alt_Number; }
            set { _Alt_Number = value; MarkColumnModified("Alt_Number"); }
        }

        /// <summary>
        /// Directory_Misc_1 through Directory_Misc_10 are ten parallel string columns, each with
        /// its own backing field and its own literal passed to MarkColumnModified; adding an
        /// eleventh means repeating all three parts with matching names.
        /// </summary>
        private string _Directory_Misc_1;
        [Column("Directory_Misc_1")]
        public string Directory_Misc_1
        {
            get { return _Directory_Misc_1; }
            set { _Directory_Misc_1 = value; MarkColumnModified("Directory_Misc_1"); }
        }

        private string _Directory_Misc_2;
        [Column("Directory_Misc_2")]
        public string Directory_Misc_2
        {
            get { return _Directory_Misc_2; }
            set { _Directory_Misc_2 = value; MarkColumnModified("Directory_Misc_2"); }
        }

        private string _Directory_Misc_3;
        [Column("Directory_Misc_3")]
        public string Directory_Misc_3
        {
            get { return _Directory_Misc_3; }
            set { _Directory_Misc_3 = value; MarkColumnModified("Directory_Misc_3"); }
        }

        private string _Directory_Misc_4;
        [Column("Directory_Misc_4")]
        public string Directory_Misc_4
        {
            get { return _Directory_Misc_4; }
            set { _Directory_Misc_4 = value; MarkColumnModified("Directory_Misc_4"); }
        }

        private string _Directory_Misc_5;
        [Column("Directory_Misc_5")]
        public string Directory_Misc_5
        {
            get { return _Directory_Misc_5; }
            set { _Directory_Misc_5 = value; MarkColumnModified("Directory_Misc_5"); }
        }

        private string _Directory_Misc_6;
        [Column("Directory_Misc_6")]
        public string Directory_Misc_6
        {
            get { return _Directory_Misc_6; }
            set { _Directory_Misc_6 = value; MarkColumnModified("Directory_Misc_6"); }
        }

        private string _Directory_Misc_7;
        [Column("Directory_Misc_7")]
        public string Directory_Misc_7
        {
            get { return _Directory_Misc_7; }
            set { _Directory_Misc_7 = value; MarkColumnModified("Directory_Misc_7"); }
        }

        private string _Directory_Misc_8;
        [Column("Directory_Misc_8")]
        public string Directory_Misc_8
        {
            get { return _Directory_Misc_8; }
            set { _Directory_Misc_8 = value; MarkColumnModified("Directory_Misc_8"); }
        }

        private string _Directory_Misc_9;
        [Column("Directory_Misc_9")]
        public string Directory_Misc_9
        {
            get { return _Directory_Misc_9; }
            set { _Directory_Misc_9 = value; MarkColumnModified("Directory_Misc_9"); }
        }

        private string _Directory_Misc_10;
        [Column("Directory_Misc_10")]
        public string Directory_Misc_10
        {
            get { return _Directory_Misc_10; }
            set { _Directory_Misc_10 = value; MarkColumnModified("Directory_Misc_10"); }
        }

        /// <summary>
        /// Call_Appearance_Number is byte?, so it can be cleared to null, unlike the non-nullable
        /// Button_Number; both take values only up to 255.
        /// </summary>
        private byte? _Call_Appearance_Number;
        [Column("Call_Appearance_Number")]
        public byte? Call_Appearance_Number
        {
            get { return _Call_Appearance_Number; }
            set { _Call_Appearance_Number = value; MarkColumnModified("Call_Appearance_Number"); }
        }
    }
}
