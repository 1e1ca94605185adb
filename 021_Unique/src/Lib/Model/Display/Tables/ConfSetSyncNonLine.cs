/*
 * Maps a row of the ConfSetSyncNonLines table; the table name is plural and the class name
 * singular. Apart from GUID, SyncProjectGUID, Processing_State, Record_State and Status, every
 * column comes as a pair: a plain column and a twin of the same type with the suffix _CAIRS. Each
 * setter stores its own value and then names only its own column to MarkColumnModified, so setting
 * one half of a pair never changes or marks the other. The class has no constructor and declares
 * no PrimaryKey attribute, so GUID is never generated here.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConfSetSyncNonLines")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConfSetSyncNonLine : CairsDBRecord<ConfSetSyncNonLine>
    {
        /// <summary>
        /// GUID is not assigned anywhere in this class. It holds the type default until a caller or
        /// the mapper sets it through this property.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// SyncProjectGUID is a non-nullable Guid with no _CAIRS twin, so every row holds some
        /// value here.
        /// </summary>
        private System.Guid _SyncProjectGUID;
        [Column("SyncProjectGUID")]
        public System.Guid SyncProjectGUID
        {
            get { return _SyncProjectGUID; }
            set { _SyncProjectGUID = value; MarkColumnModified("SyncProjectGUID"); }
        }

        /// <summary>
        /// Processing_State and Record_State are non-nullable bytes, limited to 0–255 and reading 0
        /// until set. This class gives no meaning to any particular value.
        /// </summary>
        private byte _Processing_State;
        [Column("Processing_State")]
        public byte Processing_State
        {
            get { return _Processing_State; }
            set { _Processing_State = value; MarkColumnModified("Processing_State"); }
        }

        /// <summary>
        /// Record_State is set independently of Processing_State; nothing here requires any
        /// combination of the two.
        /// </summary>
        private byte _Record_State;
        [Column("Record_State")]
        public byte Record_State
        {
            get { return _Record_State; }
            set { _Record_State = value; MarkColumnModified("Record_State"); }
        }

        /// <summary>
        /// Status is a free string with no _CAIRS twin, stored exactly as assigned.
        /// </summary>
        private string _Status;
        [Column("Status")]
        public string Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        /// <summary>
        /// This is the first of the paired columns. SetMainGUID and SetMainGUID_CAIRS are both
        /// Guid?, each can be null on its own, and nothing in the class compares them.
        /// </summary>
        private System.Guid? _SetMainGUID;
        [Column("SetMainGUID")]
        public System.Guid? SetMainGUID
        {
            get { return _SetMainGUID; }
            set { _SetMainGUID = value; MarkColumnModified("SetMainGUID"); }
        }

        /// <summary>
        /// Marks only "SetMainGUID_CAIRS"; the plain SetMainGUID keeps whatever modified state it
        /// already had.
        /// </summary>
        private System.Guid? _SetMainGUID_CAIRS;
        [Column("SetMainGUID_CAIRS")]
        public System.Guid? SetMainGUID_CAIRS
        {
            get { return _SetMainGUID_CAIRS; }
            set { _SetMainGUID_CAIRS = value; MarkColumnModified("SetMainGUID_CAIRS"); }
        }

        /// <summary>
        /// SiteGUID here is nullable, unlike the non-nullable SiteGUID in CombinedFillPercentage
        /// and ComponentSubscriberView, so a row may carry no site on either side of the pair.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _SiteGUID_CAIRS;
        [Column("SiteGUID_CAIRS")]
        public System.Guid? SiteGUID_CAIRS
        {
            get { return _SiteGUID_CAIRS; }
            set { _SiteGUID_CAIRS = value; MarkColumnModified("SiteGUID_CAIRS"); }
        }

        /// <summary>
        /// Set_Device_Identifier and its _CAIRS twin are strings kept exactly as given; no trimming
        /// or case folding takes place before they are stored.
        /// </summary>
        private string _Set_Device_Identifier;
        [Column("Set_Device_Identifier")]
        public string Set_Device_Identifier
        {
            get { return _Set_Device_Identifier; }
            set { _Set_Device_Identifier = value; MarkColumnModified("Set_Device_Identifier"); }
        }

        private string _Set_Device_Identifier_CAIRS;
        [Column("Set_Device_Identifier_CAIRS")]
        public string Set_Device_Identifier_CAIRS
        {
            get { return _Set_Device_Identifier_CAIRS; }
            set { _Set_Device_Identifier_CAIRS = value; MarkColumnModified("Set_Device_Identifier_CAIRS"); }
        }

        /// <summary>
        /// SwitchGUID is nullable in this class, while several Cisco tables hold a non-nullable
        /// SwitchGUID. Null therefore has to be handled by anything copying between them.
        /// </summary>
        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid? _SwitchGUID_CAIRS;
        [Column("SwitchGUID_CAIRS")]
        public System.Guid? SwitchGUID_CAIRS
        {
            get { return _SwitchGUID_CAIRS; }
            set { _SwitchGUID_CAIRS = value; MarkColumnModified("SwitchGUID_CAIRS"); }
        }

        /// <summary>
        /// OrganizationGUID and OrganizationGUID_CAIRS are Guid?; assigning null to one is recorded
        /// for that column only.
        /// </summary>
        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid? _OrganizationGUID_CAIRS;
        [Column("OrganizationGUID_CAIRS")]
        public System.Guid? OrganizationGUID_CAIRS
        {
            get { return _OrganizationGUID_CAIRS; }
            set { _OrganizationGUID_CAIRS = value; MarkColumnModified("OrganizationGUID_CAIRS"); }
        }

        /// <summary>
        /// SubscriberGUID and its twin are both nullable, and each assignment marks just its own
        /// column name.
        /// </summary>
        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private System.Guid? _SubscriberGUID_CAIRS;
        [Column("SubscriberGUID_CAIRS")]
        public System.Guid? SubscriberGUID_CAIRS
        {
            get { return _SubscriberGUID_CAIRS; }
            set { _SubscriberGUID_CAIRS = value; MarkColumnModified("SubscriberGUID_CAIRS"); }
        }

        /// <summary>
        /// TCOGuid keeps the "Guid" casing, as in ComponentSubscriberView. The MarkColumnModified
        /// argument must match that casing exactly, and the same goes for TCOGuid_CAIRS.
        /// </summary>
        private System.Guid? _TCOGuid;
        [Column("TCOGuid")]
        public System.Guid? TCOGuid
        {
            get { return _TCOGuid; }
            set { _TCOGuid = value; MarkColumnModified("TCOGuid"); }
        }

        private System.Guid? _TCOGuid_CAIRS;
        [Column("TCOGuid_CAIRS")]
        public System.Guid? TCOGuid_CAIRS
        {
            get { return _TCOGuid_CAIRS; }
            set { _TCOGuid_CAIRS = value; MarkColumnModified("TCOGuid_CAIRS"); }
        }

        /// <summary>
        /// SetTemplateGUID and SetTypeGUID are separate nullable links, and neither setter affects
        /// the other.
        /// </summary>
        private System.Guid? _SetTemplateGUID;
        [Column("SetTemplateGUID")]
        public System.Guid? SetTemplateGUID
        {
            get { return _SetTemplateGUID; }
            set { _SetTemplateGUID = value; MarkColumnModified("SetTemplateGUID"); }
        }

        private System.Guid? _SetTemplateGUID_CAIRS;
        [Column("SetTemplateGUID_CAIRS")]
        public System.Guid? SetTemplateGUID_CAIRS
        {
            get { return _SetTemplateGUID_CAIRS; }
            set { _SetTemplateGUID_CAIRS = value; MarkColumnModified("SetTemplateGUID_CAIRS"); }
        }

        /// <summary>
        /// SetTypeGUID pair: Guid? on both sides, stored and marked independently.
        /// </summary>
        private System.Guid? _SetTypeGUID;
        [Column("SetTypeGUID")]
        public System.Guid? SetTypeGUID
        {
            get { return _SetTypeGUID; }
            set { _SetTypeGUID = value; MarkColumnModified("SetTypeGUID"); }
        }

        private System.Guid? _SetTypeGUID_CAIRS;
        [Column("SetTypeGUID_CAIRS")]
        public System.Guid? SetTypeGUID_CAIRS
        {
            get { return _SetTypeGUID_CAIRS; }
            set { _SetTypeGUID_CAIRS = value; MarkColumnModified("SetTypeGUID_CAIRS"); }
        }

        /// <summary>
        /// PortGUID is a nullable link, and PortDescription below is separate text. Changing the
        /// Guid does not update or mark the description.
        /// </summary>
        private System.Guid? _PortGUID;
        [Column("PortGUID")]
        public System.Guid? PortGUID
        {
            get { return _PortGUID; }
            set { _PortGUID = value; MarkColumnModified("PortGUID"); }
        }

        private System.Guid? _PortGUID_CAIRS;
        [Column("PortGUID_CAIRS")]
        public System.Guid? PortGUID_CAIRS
        {
            get { return _PortGUID_CAIRS; }
            set { _PortGUID_CAIRS = value; MarkColumnModified("PortGUID_CAIRS"); }
        }

        /// <summary>
        /// PortDescription and PortDescription_CAIRS are plain strings; null and empty are stored
        /// as given.
        /// </summary>
        private string _PortDescription;
        [Column("PortDescription")]
        public string PortDescription
        {
            get { return _PortDescription; }
            set { _PortDescription = value; MarkColumnModified("PortDescription"); }
        }

        private string _PortDescription_CAIRS;
        [Column("PortDescription_CAIRS")]
        public string PortDescription_CAIRS
        {
            get { return _PortDescription_CAIRS; }
            set { _PortDescription_CAIRS = value; MarkColumnModified("PortDescription_CAIRS"); }
        }

        /// <summary>
        /// FeatureKeyMapGUID and its twin are Guid?, and null is passed straight through the
        /// setter.
        /// </summary>
        private System.Guid? _FeatureKeyMapGUID;
        [Column("FeatureKeyMapGUID")]
        public System.Guid? FeatureKeyMapGUID
        {
            get { return _FeatureKeyMapGUID; }
            set { _FeatureKeyMapGUID = value; MarkColumnModified("FeatureKeyMapGUID"); }
        }

        private System.Guid? _FeatureKeyMapGUID_CAIRS;
        [Column("FeatureKeyMapGUID_CAIRS")]
        public System.Guid? FeatureKeyMapGUID_CAIRS
        {
            get { return _FeatureKeyMapGUID_CAIRS; }
            set { _FeatureKeyMapGUID_CAIRS = value; MarkColumnModified("FeatureKeyMapGUID_CAIRS"); }
        }

        /// <summary>
        /// Trouble_Restoration_Priority is held as a string rather than a number, so values are
        /// compared as text by anything that compares them.
        /// </summary>
        private string _Trouble_Restoration_Priority;
        [Column("Trouble_Restoration_Priority")]
        public string Trouble_Restoration_Priority
        {
            get { return _Trouble_Restoration_Priority; }
            set { _Trouble_Restoration_Priority = value; MarkColumnModified("Trouble_Restoration_Priority"); }
        }

        private string _Trouble_Restoration_Priority_CAIRS;
        [Column("Trouble_Restoration_Priority_CAIRS")]
        public string Trouble_Restoration_Priority_CAIRS
        {
            get { return _Trouble_Restoration_Priority_CAIRS; }
            set { _Trouble_Restoration_Priority_CAIRS = value; MarkColumnModified("Trouble_Restoration_Priority_CAIRS"); }
        }

        /// <summary>
        /// IP_Address is a string, so no address parsing or format check happens on assignment, and
        /// the same holds for the _CAIRS twin.
        /// </summary>
        private string _IP_Address;
        [Column("IP_Address")]
        public string IP_Address
        {
            get { return _IP_Address; }
            set { _IP_Address = value; MarkColumnModified("IP_Address"); }
        }

        private string _IP_Address_CAIRS;
        [Column("IP_Address_CAIRS")]
        public string IP_Address_CAIRS
        {
            get { return _IP_Address_CAIRS; }
            set { _IP_Address_CAIRS = value; MarkColumnModified("IP_Address_CAIRS"); }
        }

        /// <summary>
        /// MAC_Address and its twin are stored as raw text, with separators and letter case kept
        /// exactly as assigned.
        /// </summary>
        private string _MAC_Address;
        [Column("MAC_Address")]
        public string MAC_Address
        {
            get { return _MAC_Address; }
            set { _MAC_Address = value; MarkColumnModified("MAC_Address"); }
        }

        private string _MAC_Address_CAIRS;
        [Column("MAC_Address_CAIRS")]
        public string MAC_Address_CAIRS
        {
            get { return _MAC_Address_CAIRS; }
            set { _MAC_Address_CAIRS = value; MarkColumnModified("MAC_Address_CAIRS"); }
        }

        /// <summary>
        /// Set_Misc_1 through Set_Misc_20 are twenty string pairs with the same shape, each half
        /// marking only its own numbered column name. The number in the property name, the Column
        /// attribute and the MarkColumnModified argument must all agree.
        /// </summary>
        private string _Set_Misc_1;
        [Column("Set_Misc_1")]
        public string Set_Misc_1
        {
            get { return _Set_Misc_1; }
            set { _Set_Misc_1 = value; MarkColumnModified("Set_Misc_1"); }
        }

        /// <summary>
        /// Set_Misc_1_CAIRS is set independently of Set_Misc_1; nothing here copies or compares
        /// them.
        /// </summary>
        private string _Set_Misc_1_CAIRS;
        [Column("Set_Misc_1_CAIRS")]
        public string Set_Misc_1_CAIRS
        {
            get { return _Set_Misc_1_CAIRS; }
            set { _Set_Misc_1_CAIRS = value; MarkColumnModified("Set_Misc_1_CAIRS"); }
        }

        /// <summary>
        /// Set_Misc_2 pair: both halves are strings and are stored unchanged.
        /// </summary>
        private string _Set_Misc_2;
        [Column("Set_Misc_2")]
        public string Set_Misc_2
        {
            get { return _Set_Misc_2; }
            set { _Set_Misc_2 = value; MarkColumnModified("Set_Misc_2"); }
        }

        private string _Set_Misc_2_CAIRS;
        [Column("Set_Misc_2_CAIRS")]
        public string Set_Misc_2_CAIRS
        {
            get { return _Set_Misc_2_CAIRS; }
            set { _Set_Misc_2_CAIRS = value; MarkColumnModified("Set_Misc_2_CAIRS"); }
        }

        /// <summary>
        /// Set_Misc_3 pair: both are strings, and each setter marks its own column.
        /// </summary>
        private string _Set_Misc_3;
        [Column("Set_Misc_3")]
        public string Set_Misc_3
        {
            get { return _Set_Misc_3; }
            set { _Set_Misc_3 = value; MarkColumnModified("Set_Misc_3"); }
        }

        private string _Set_Misc_3_CAIRS;
        [Column("Set_Misc_3_CAIRS")]
        public string Set_Misc_3_CAIRS
        {
            get { return _Set_Misc_3_CAIRS; }
            set { _Set_Misc_3_CAIRS = value; MarkColumnModified("Set_Misc_3_CAIRS"); }
        }

        /// <summary>
        /// Set_Misc_4 pair: both halves are strings with no validation.
        /// </summary>
        private string _Set_Misc_4;
        [Column("Set_Misc_4")]
        public string Set_Misc_4
        {
            get { return _Set_Misc_4; }
            set { _Set_Misc_4 = value; MarkColumnModified("Set_Misc_4"); }
        }

        private string _Set_Misc_4_CAIRS;
        [Column("Set_Misc_4_CAIRS")]
        public string Set_Misc_4_CAIRS
        {
            get { return _Set_Misc_4_CAIRS; }
            set { _Set_Misc_4_CAIRS = value; MarkColumnModified("Set_Misc_4_CAIRS"); }
        }

        /// <summary>
        /// Set_Misc_5 pair: plain strings, where null and empty are kept distinct as assigned.
        /// </summary>
        private string _Set_Misc_5;
        [Column("Set_Misc_5")]
        public string Set_Misc_5
        {
            get { return _Set_Misc_5; }
            set { _Set_Misc_5 = value; MarkColumnModified("Set_Misc_5"); }
        }

        private string _Set_Misc_5_CAIRS;
        [Column("Set_Misc_5_CAIRS")]
        public string Set_Misc_5_CAIRS
        {
            get { return _Set_Misc_5_CAIRS; }
            set { _Set_Misc_5_CAIRS = value; MarkColumnModified("Set_Misc_5_CAIRS"); }
        }

        /// <summary>
        /// Set_Misc_6 pair: both halves are strings, each stored and marked on its own.
        /// </summary>
        private string _Set_Misc_6;
        [Column("Set_Misc_6")]
        public string Set_Misc_6
        {
            get { return _Set_Misc_6; }
            set { _Set_Misc_6 = value; MarkColumnModified("Set_Misc_6"); }
        }

        private string _Set_Misc_6_CAIRS;
        [Column("Set_Misc_6_CAIRS")]
        public string Set_Misc_6_CAIRS
        {
            get { return _Set_Misc_6_CAIRS; }
            set { _Set_Misc_6_CAIRS = value; MarkColumnModified("Set_Misc_6_CAIRS"); }
        }

        /// <summary>
        /// Set_Misc_7 pair: string columns, each marked on every assignment even if the value is
        /// the same.
        /// </summary>
        private string _Set_Misc_7;
        [Column("Set_Misc_7")]
        public string Set_Misc_7
        {
            get { return _Set_Misc_7; }
            set { _Set_Misc_7 = value; MarkColumnModified("Set_Misc_7"); }
        }

        private string _Set_Misc_7_CAIRS;
        [Column("Set_Misc_7_CAIRS")]
        public string Set_Misc_7_CAIRS
        {
            get { return _Set_Misc_7_CAIRS; }
            set { _Set_Misc_7_CAIRS = value; MarkColumnModified("Set_Misc_7_CAIRS"); }
        }

        /// <summary>
        /// Set_Misc_8 pair: both halves are strings, each independent of the other.
        /// </summary>
        private string _Set_Misc_8;
        [Column("Set_Misc_8")]
        public string Set_Misc_8
        {
            get { return _Set_Misc_8; }
            set { _Set_Misc_8 = value; MarkColumnModified("Set_Misc_8"); }
        }

        private string _Set_Misc_8_CAIRS;
        [Column("Set_Misc_8_CAIRS")]
        public string Set_Misc_8_CAIRS
        {
            get { return _Set_Misc_8_CAIRS; }
            set { _Set_Misc_8_CAIRS = value; MarkColumnModified("Set_Misc_8_CAIRS"); }
        }

        /// <summary>
        /// Set_Misc_9 pair: both are strings, stored without trimming.
        /// </summary>
        private string _Set_Misc_9;
        [Column("Set_Misc_9")]
        public string Set_Misc_9
        {
            get { return _Set_Misc_9; }
            set { _Set_Misc_9 = value; MarkColumnModified("Set_Misc_9"); }
        }

        private string _Set_Misc_9_CAIRS;
        [Column("Set_Misc_9_CAIRS")]
        public string Set_Misc_9_CAIRS
        {
            get { return _Set_Misc_9_CAIRS; }
            set { _Set_Misc_9_CAIRS = value; MarkColumnModified("Set_Misc_9_CAIRS"); }
        }

        /// <summary>
        /// Set_Misc_10 pair: string columns; the "10" in each name must match across property,
        /// attribute and marker string.
        /// </summary>
        private string _Set_Misc_10;
        [Column("Set_Misc_10")]
        public string Set_Misc_10
        {
            get { return _Set_Misc_10; }
            set { _Set_Misc_10 = value; MarkColumnModified("Set_Misc_10"); }
        }

        private string _Set_Misc_10_CAIRS;
        [Column("Set_Misc_10_CAIRS")]
        public string Set_Misc_10_CAIRS
        {
            get { return _Set_Misc_10_CAIRS; }
            set { _Set_Misc_10_CAIRS = value; MarkColumnModified("Set_Misc_10_CAIRS"); }
        }

        /// <summary>
        /// Set_Misc_11 pair: both halves are strings, marked separately.
        /// </summary>
        private string _Set_Misc_11;
        [Column("Set_Misc_11")]
        public string Set_Misc_11
        {
            get { return _Set_Misc_11; }
            set { _Set_Misc_11 = value; MarkColumnModified("Set_Misc_11"); }
        }

        private string _Set_Misc_11_CAIRS;
        [Column("Set_Misc_11_CAIRS")]
        public string Set_Misc_11_CAIRS
        {
            get { return _Set_Misc_11_CAIRS; }
            set { _Set_Misc_11_CAIRS = value; MarkColumnModified("Set_Misc_11_CAIRS"); }
        }

        /// <summary>
        /// Set_Misc_12 pair: plain string columns, stored exactly as given.
        /// </summary>
        private string _Set_Misc_12;
        [Column("Set_Misc_12")]
        public string Set_Misc_12
        {
            get { return _Set_Misc_12; }
            set { _Set_Misc_12 = value; MarkColumnModified("Set_Misc_12"); }
        }

        private string _Set_Misc_12_CAIRS;
        [Column("Set_Misc_12_CAIRS")]
        public string Set_Misc_12_CAIRS
        {
            get { return _Set_Misc_12_CAIRS; }
            set { _Set_Misc_12_CAIRS = value; MarkColumnModified("Set_Misc_12_CAIRS"); }
        }

        /// <summary>
        /// Set_Misc_13 pair: both halves are strings with no checks.
        /// </summary>
        private string _Set_Misc_13;
        [Column("Set_Misc_13")]
        public string Set_Misc_13
        {
            get { return _Set_Misc_13; }
            set { _Set_Misc_13 = value; MarkColumnModified("Set_Misc_13"); }
        }

        private string _Set_Misc_13_CAIRS;
        [Column("Set_Misc_13_CAIRS")]
        public string Set_Misc_13_CAIRS
        {
            get { return _Set_Misc_13_CAIRS; }
            set { _Set_Misc_13_CAIRS = value; MarkColumnModified("Set_Misc_13_CAIRS"); }
        }

        /// <summary>
        /// Set_Misc_14 pair: both are strings, each marked under its own name.
        /// </summary>
        private string _Set_Misc_14;
        [Column("Set_Misc_14")]
        public string Set_Misc_14
        {
            get { return _Set_Misc_14; }
            set { _Set_Misc_14 = value; MarkColumnModified("Set_Misc_14"); }
        }

        private string _Set_Misc_14_CAIRS;
        [Column("Set_Misc_14_CAIRS")]
        public string Set_Misc_14_CAIRS
        {
            get { return _Set_Misc_14_CAIRS; }
            set { _Set_Misc_14_CAIRS = value; MarkColumnModified("Set_Misc_14_CAIRS"); }
        }

        /// <summary>
        /// Set_Misc_15 pair: string columns that are independent of one another.
        /// </summary>
        private string _Set_Misc_15;
        [Column("Set_Misc_15")]
        public string Set_Misc_15
        {
            get { return _Set_Misc_15; }
            set { _Set_Misc_15 = value; MarkColumnModified("Set_Misc_15"); }
        }

        private string _Set_Misc_15_CAIRS;
        [Column("Set_Misc_15_CAIRS")]
        public string Set_Misc_15_CAIRS
        {
            get { return _Set_Misc_15_CAIRS; }
            set { _Set_Misc_15_CAIRS = value; MarkColumnModified("Set_Misc_15_CAIRS"); }
        }

        /// <summary>
        /// Set_Misc_16 pair: both halves are strings, stored as assigned.
        /// </summary>
        private string _Set_Misc_16;
        [Column("Set_Misc_16")]
        public string Set_Misc_16
        {
            get { return _Set_Misc_16; }
            set { _Set_Misc_16 = value; MarkColumnModified("Set_Misc_16"); }
        }

        private string _Set_Misc_16_CAIRS;
        [Column("Set_Misc_16_CAIRS")]
        public string Set_Misc_16_CAIRS
        {
            get { return _Set_Misc_16_CAIRS; }
            set { _Set_Misc_16_CAIRS = value; MarkColumnModified("Set_Misc_16_CAIRS"); }
        }

        /// <summary>
        /// Set_Misc_17 pair: plain string columns, each with its own marker string.
        /// </summary>
        private string _Set_Misc_17;
        [Column("Set_Misc_17")]
        public string Set_Misc_17
        {
            get { return _Set_Misc_17; }
            set { _Set_Misc_17 = value; MarkColumnModified("Set_Misc_17"); }
        }

        private string _Set_Misc_17_CAIRS;
        [Column("Set_Misc_17_CAIRS")]
        public string Set_Misc_17_CAIRS
        {
            get { return _Set_Misc_17_CAIRS; }
            set { _Set_Misc_17_CAIRS = value; MarkColumnModified("Set_Misc_17_CAIRS"); }
        }

        /// <summary>
        /// Set_Misc_18 pair: both are strings, and neither setter touches the other.
        /// </summary>
        private string _Set_Misc_18;
        [Column("Set_Misc_18")]
        public string Set_Misc_18
        {
            get { return _Set_Misc_18; }
            set { _Set_Misc_18 = value; MarkColumnModified("Set_Misc_18"); }
        }

        private string _Set_Misc_18_CAIRS;
        [Column("Set_Misc_18_CAIRS")]
        public string Set_Misc_18_CAIRS
        {
            get { return _Set_Misc_18_CAIRS; }
            set { _Set_Misc_18_CAIRS = value; MarkColumnModified("Set_Misc_18_CAIRS"); }
        }

        /// <summary>
        /// Set_Misc_19 pair: string columns stored without conversion.
        /// </summary>
        private string _Set_Misc_19;
        [Column("Set_Misc_19")]
        public string Set_Misc_19
        {
            get { return _Set_Misc_19; }
            set { _Set_Misc_19 = value; MarkColumnModified("Set_Misc_19"); }
        }

        private string _Set_Misc_19_CAIRS;
        [Column("Set_Misc_19_CAIRS")]
        public string Set_Misc_19_CAIRS
        {
            get { return _Set_Misc_19_CAIRS; }
            set { _Set_Misc_19_CAIRS = value; MarkColumnModified("Set_Misc_19_CAIRS"); }
        }

        /// <summary>
        /// Set_Misc_20 is the last of the numbered set-misc pairs; as with the others, both halves
        /// are strings.
        /// </summary>
        private string _Set_Misc_20;
        [Column("Set_Misc_20")]
        public string Set_Misc_20
        {
            get { return _Set_Misc_20; }
            set { _Set_Misc_20 = value; MarkColumnModified("Set_Misc_20"); }
        }

        private string _Set_Misc_20_CAIRS;
        [Column("Set_Misc_20_CAIRS")]
        public string Set_Misc_20_CAIRS
        {
            get { return _Set_Misc_20_CAIRS; }
            set { _Set_Misc_20_CAIRS = value; MarkColumnModified("Set_Misc_20_CAIRS"); }
        }

        /// <summary>
        /// Set_Name_In_Switch and its _CAIRS twin are strings, and the setter keeps their text
        /// unchanged.
        /// </summary>
        private string _Set_Name_In_Switch;
        [Column("Set_Name_In_Switch")]
        public string Set_Name_In_Switch
        {
            get { return _Set_Name_In_Switch; }
            set { _Set_Name_In_Switch = value; MarkColumnModified("Set_Name_In_Switch"); }
        }

        private string _Set_Name_In_Switch_CAIRS;
        [Column("Set_Name_In_Switch_CAIRS")]
        public string Set_Name_In_Switch_CAIRS
        {
            get { return _Set_Name_In_Switch_CAIRS; }
            set { _Set_Name_In_Switch_CAIRS = value; MarkColumnModified("Set_Name_In_Switch_CAIRS"); }
        }

        /// <summary>
        /// Hybrid_Digital is bool? on both sides, giving three states (true, false and null).
        /// Reading .Value when it is null will throw.
        /// </summary>
        private bool? _Hybrid_Digital;
        [Column("Hybrid_Digital")]
        public bool? Hybrid_Digital
        {
            get { return _Hybrid_Digital; }
            set { _Hybrid_Digital = value; MarkColumnModified("Hybrid_Digital"); }
        }

        private bool? _Hybrid_Digital_CAIRS;
        [Column("Hybrid_Digital_CAIRS")]
        public bool? Hybrid_Digital_CAIRS
        {
            get { return _Hybrid_Digital_CAIRS; }
            set { _Hybrid_Digital_CAIRS = value; MarkColumnModified("Hybrid_Digital_CAIRS"); }
        }

        /// <summary>
        /// Primary_Number_Button and its twin are int?; the setter accepts any int, including
        /// negatives, and this class sets no range.
        /// </summary>
        private int? _Primary_Number_Button;
        [Column("Primary_Number_Button")]
        public int? Primary_Number_Button
        {
            get { return _Primary_Number_Button; }
            set { _Primary_Number_Button = value; MarkColumnModified("Primary_Number_Button"); }
        }

        private int? _Primary_Number_Button_CAIRS;
        [Column("Primary_Number_Button_CAIRS")]
        public int? Primary_Number_Button_CAIRS
        {
            get { return _Primary_Number_Button_CAIRS; }
            set { _Primary_Number_Button_CAIRS = value; MarkColumnModified("Primary_Number_Button_CAIRS"); }
        }

        /// <summary>
        /// Coverage_Path_1 and Coverage_Path_2 are separate string pairs, and setting one path
        /// never changes or marks the other.
        /// </summary>
        private string _Coverage_Path_1;
        [Column("Coverage_Path_1")]
        public string Coverage_Path_1
        {
            get { return _Coverage_Path_1; }
            set { _Coverage_Path_1 = value; MarkColumnModified("Coverage_Path_1"); }
        }

        private string _Coverage_Path_1_CAIRS;
        [Column("Coverage_Path_1_CAIRS")]
        public string Coverage_Path_1_CAIRS
        {
            get { return _Coverage_Path_1_CAIRS; }
            set { _Coverage_Path_1_CAIRS = value; MarkColumnModified("Coverage_Path_1_CAIRS"); }
        }

        /// <summary>
        /// Coverage_Path_2 pair: both halves are strings, independent of the Coverage_Path_1 pair.
        /// </summary>
        private string _Coverage_Path_2;
        [Column("Coverage_Path_2")]
        public string Coverage_Path_2
        {
            get { return _Coverage_Path_2; }
            set { _Coverage_Path_2 = value; MarkColumnModified("Coverage_Path_2"); }
        }

        private string _Coverage_Path_2_CAIRS;
        [Column("Coverage_Path_2_CAIRS")]
        public string Coverage_Path_2_CAIRS
        {
            get { return _Coverage_Path_2_CAIRS; }
            set { _Coverage_Path_2_CAIRS = value; MarkColumnModified("Coverage_Path_2_CAIRS"); }
        }

        /// <summary>
        /// EmergencyResponseLocationGUID and its twin are nullable Guid links, stored and marked
        /// separately.
        /// </summary>
        private System.Guid? _EmergencyResponseLocationGUID;
        [Column("EmergencyResponseLocationGUID")]
        public System.Guid? EmergencyResponseLocationGUID
        {
            get { return _EmergencyResponseLocationGUID; }
            set { _EmergencyResponseLocationGUID = value; MarkColumnModified("EmergencyResponseLocationGUID"); }
        }

        private System.Guid? _EmergencyResponseLocationGUID_CAIRS;
        [Column("EmergencyResponseLocationGUID_CAIRS")]
        public System.Guid? EmergencyResponseLocationGUID_CAIRS
        {
            get { return _EmergencyResponseLocationGUID_CAIRS; }
            set { _EmergencyResponseLocationGUID_CAIRS = value; MarkColumnModified("EmergencyResponseLocationGUID_CAIRS"); }
        }

        /// <summary>
        /// SetButtonGUID and SetGUID are distinct nullable links, each with its own _CAIRS twin,
        /// and no setter here updates another.
        /// </summary>
        private System.Guid? _SetButtonGUID;
        [Column("SetButtonGUID")]
        public System.Guid? SetButtonGUID
        {
            get { return _SetButtonGUID; }
            set { _SetButtonGUID = value; MarkColumnModified("SetButtonGUID"); }
        }

        private System.Guid? _SetButtonGUID_CAIRS;
        [Column("SetButtonGUID_CAIRS")]
        public System.Guid? SetButtonGUID_CAIRS
        {
            get { return _SetButtonGUID_CAIRS; }
            set { _SetButtonGUID_CAIRS = value; MarkColumnModified("SetButtonGUID_CAIRS"); }
        }

        /// <summary>
        /// SetGUID pair: Guid? on both sides, with null passed through unchanged.
        /// </summary>
        private System.Guid? _SetGUID;
        [Column("SetGUID")]
        public System.Guid? SetGUID
        {
            get { return _SetGUID; }
            set { _SetGUID = value; MarkColumnModified("SetGUID"); }
        }

        private System.Guid? _SetGUID_CAIRS;
        [Column("SetGUID_CAIRS")]
        public System.Guid? SetGUID_CAIRS
        {
            get { return _SetGUID_CAIRS; }
            set { _SetGUID_CAIRS = value; MarkColumnModified("SetGUID_CAIRS"); }
        }

        /// <summary>
        /// Button_Number, Button_Type and Button_Channel are byte? pairs, limited to null or 0–255.
        /// An unchecked cast of an int 256 stores 0.
        /// </summary>
        private byte? _Button_Number;
        [Column("Button_Number")]
        public byte? Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        private byte? _Button_Number_CAIRS;
        [Column("Button_Number_CAIRS")]
        public byte? Button_Number_CAIRS
        {
            get { return _Button_Number_CAIRS; }
            set { _Button_Number_CAIRS = value; MarkColumnModified("Button_Number_CAIRS"); }
        }

        /// <summary>
        /// Button_Type pair: byte? values on both sides. This class assigns no meaning to any
        /// particular number.
        /// </summary>
        private byte? _Button_Type;
        [Column("Button_Type")]
        public byte? Button_Type
        {
            get { return _Button_Type; }
            set { _Button_Type = value; MarkColumnModified("Button_Type"); }
        }

        private byte? _Button_Type_CAIRS;
        [Column("Button_Type_CAIRS")]
        public byte? Button_Type_CAIRS
        {
            get { return _Button_Type_CAIRS; }
            set { _Button_Type_CAIRS = value; MarkColumnModified("Button_Type_CAIRS"); }
        }

        /// <summary>
        /// Button_Channel pair: byte? on both sides, with the same 0–255 limit as the other button
        /// columns.
        /// </summary>
        private byte? _Button_Channel;
        [Column("Button_Channel")]
        public byte? Button_Channel
        {
            get { return _Button_Channel; }
            set { _Button_Channel = value; MarkColumnModified("Button_Channel"); }
        }

        private byte? _Button_Channel_CAIRS;
        [Column("Button_Channel_CAIRS")]
        public byte? Button_Channel_CAIRS
        {
            get { return _Button_Channel_CAIRS; }
            set { _Button_Channel_CAIRS = value; MarkColumnModified("Button_Channel_CAIRS"); }
        }

        /// <summary>
        /// DirectoryLineGUID and its twin are nullable links that are set independently of the
        /// other directory-line Guids below.
        /// </summary>
        private System.Guid? _DirectoryLineGUID;
        [Column("DirectoryLineGUID")]
        public System.Guid? DirectoryLineGUID
        {
            get { return _DirectoryLineGUID; }
            set { _DirectoryLineGUID = value; MarkColumnModified("DirectoryLineGUID"); }
        }

        private System.Guid? _DirectoryLineGUID_CAIRS;
        [Column("DirectoryLineGUID_CAIRS")]
        public System.Guid? DirectoryLineGUID_CAIRS
        {
            get { return _DirectoryLineGUID_CAIRS; }
            set { _DirectoryLineGUID_CAIRS = value; MarkColumnModified("DirectoryLineGUID_CAIRS"); }
        }

        /// <summary>
        /// NumberPlanListingGUID pair: both halves are Guid?, each marked only under its own name.
        /// </summary>
        private System.Guid? _NumberPlanListingGUID;
        [Column("NumberPlanListingGUID")]
        public System.Guid? NumberPlanListingGUID
        {
            get { return _NumberPlanListingGUID; }
            set { _NumberPlanListingGUID = value; MarkColumnModified("NumberPlanListingGUID"); }
        }

        private System.Guid? _NumberPlanListingGUID_CAIRS;
        [Column("NumberPlanListingGUID_CAIRS")]
        public System.Guid? NumberPlanListingGUID_CAIRS
        {
            get { return _NumberPlanListingGUID_CAIRS; }
            set { _NumberPlanListingGUID_CAIRS = value; MarkColumnModified("NumberPlanListingGUID_CAIRS"); }
        }

        /// <summary>
        /// PrimaryDirectoryLineListingGUID is separate from NumberPlanListingGUID, so setting one
        /// never fills the other.
        /// </summary>
        private System.Guid? _PrimaryDirectoryLineListingGUID;
        [Column("PrimaryDirectoryLineListingGUID")]
        public System.Guid? PrimaryDirectoryLineListingGUID
        {
            get { return _PrimaryDirectoryLineListingGUID; }
            set { _PrimaryDirectoryLineListingGUID = value; MarkColumnModified("PrimaryDirectoryLineListingGUID"); }
        }

        private System.Guid? _PrimaryDirectoryLineListingGUID_CAIRS;
        [Column("PrimaryDirectoryLineListingGUID_CAIRS")]
        public System.Guid? PrimaryDirectoryLineListingGUID_CAIRS
        {
            get { return _PrimaryDirectoryLineListingGUID_CAIRS; }
            set { _PrimaryDirectoryLineListingGUID_CAIRS = value; MarkColumnModified("PrimaryDirectoryLineListingGUID_CAIRS"); }
        }

        /// <summary>
        /// DirLinePropsGUID and DirectoryLinePropertiesGUID further down are two distinct columns,
        /// each with a _CAIRS twin. Assigning one leaves the other untouched and unmarked.
        /// </summary>
        private System.Guid? _DirLinePropsGUID;
        [Column("DirLinePropsGUID")]
        public System.Guid? DirLinePropsGUID
        {
            get { return _DirLinePropsGUID; }
            set { _DirLinePropsGUID = value; MarkColumnModified("DirLinePropsGUID"); }
        }

        private System.Guid? _DirLinePropsGUID_CAIRS;
        [Column("DirLinePropsGUID_CAIRS")]
        public System.Guid? DirLinePropsGUID_CAIRS
        {
            get { return _DirLinePropsGUID_CAIRS; }
            set { _DirLinePropsGUID_CAIRS = value; MarkColumnModified("DirLinePropsGUID_CAIRS"); }
        }

        /// <summary>
        /// Trouble_Priority is a separate string from Trouble_Restoration_Priority above, and
        /// neither setter affects the other.
        /// </summary>
        private string _Trouble_Priority;
        [Column("Trouble_Priority")]
        public string Trouble_Priority
        {
            get { return _Trouble_Priority; }
            set { _Trouble_Priority = value; MarkColumnModified("Trouble_Priority"); }
        }

        private string _Trouble_Priority_CAIRS;
        [Column("Trouble_Priority_CAIRS")]
        public string Trouble_Priority_CAIRS
        {
            get { return _Trouble_Priority_CAIRS; }
            set { _Trouble_Priority_CAIRS = value; MarkColumnModified("Trouble_Priority_CAIRS"); }
        }

        /// <summary>
        /// Yearly_Audit_Date and Install_Date are DateTime? pairs. The setter keeps the value,
        /// including its Kind, with no time-zone conversion or truncation.
        /// </summary>
        private System.DateTime? _Yearly_Audit_Date;
        [Column("Yearly_Audit_Date")]
        public System.DateTime? Yearly_Audit_Date
        {
            get { return _Yearly_Audit_Date; }
            set { _Yearly_Audit_Date = value; MarkColumnModified("Yearly_Audit_Date"); }
        }

        private System.DateTime? _Yearly_Audit_Date_CAIRS;
        [Column("Yearly_Audit_Date_CAIRS")]
        public System.DateTime? Yearly_Audit_Date_CAIRS
        {
            get { return _Yearly_Audit_Date_CAIRS; }
            set { _Yearly_Audit_Date_CAIRS = value; MarkColumnModified("Yearly_Audit_Date_CAIRS"); }
        }

        /// <summary>
        /// Install_Date pair: nullable DateTime on both sides, stored as given.
        /// </summary>
        private System.DateTime? _Install_Date;
        [Column("Install_Date")]
        public System.DateTime? Install_Date
        {
            get { return _Install_Date; }
            set { _Install_Date = value; MarkColumnModified("Install_Date"); }
        }

        private System.DateTime? _Install_Date_CAIRS;
        [Column("Install_Date_CAIRS")]
        public System.DateTime? Install_Date_CAIRS
        {
            get { return _Install_Date_CAIRS; }
            set { _Install_Date_CAIRS = value; MarkColumnModified("Install_Date_CAIRS"); }
        }

        /// <summary>
        /// Personnel and Job_Description are string pairs, and each setter stores its text without
        /// change.
        /// </summary>
        private string _Personnel;
        [Column("Personnel")]
        public string Personnel
        {
            get { return _Personnel; }
            set { _Personnel = value; MarkColumnModified("Personnel"); }
        }

        private string _Personnel_CAIRS;
        [Column("Personnel_CAIRS")]
        public string Personnel_CAIRS
        {
            get { return _Personnel_CAIRS; }
            set { _Personnel_CAIRS = value; MarkColumnModified("Personnel_CAIRS"); }
        }

        /// <summary>
        /// Job_Description pair: both halves are strings, each independent of the other.
        /// </summary>
        private string _Job_Description;
        [Column("Job_Description")]
        public string Job_Description
        {
            get { return _Job_Description; }
            set { _Job_Description = value; MarkColumnModified("Job_Description"); }
        }

        private string _Job_Description_CAIRS;
        [Column("Job_Description_CAIRS")]
        public string Job_Description_CAIRS
        {
            get { return _Job_Description_CAIRS; }
            set { _Job_Description_CAIRS = value; MarkColumnModified("Job_Description_CAIRS"); }
        }

        /// <summary>
        /// Office_Symbol pair: both halves are strings with no format check.
        /// </summary>
        private string _Office_Symbol;
        [Column("Office_Symbol")]
        public string Office_Symbol
        {
            get { return _Office_Symbol; }
            set { _Office_Symbol = value; MarkColumnModified("Office_Symbol"); }
        }

        private string _Office_Symbol_CAIRS;
        [Column("Office_Symbol_CAIRS")]
        public string Office_Symbol_CAIRS
        {
            get { return _Office_Symbol_CAIRS; }
            set { _Office_Symbol_CAIRS = value; MarkColumnModified("Office_Symbol_CAIRS"); }
        }

        /// <summary>
        /// Contact_Phone_Number is held as text, so formatting characters are kept. The same column
        /// name appears in ComponentSubscriberView, but the two classes share no state.
        /// </summary>
        private string _Contact_Phone_Number;
        [Column("Contact_Phone_Number")]
        public string Contact_Phone_Number
        {
            get { return _Contact_Phone_Number; }
            set { _Contact_Phone_Number = value; MarkColumnModified("Contact_Phone_Number"); }
        }

        private string _Contact_Phone_Number_CAIRS;
        [Column("Contact_Phone_Number_CAIRS")]
        public string Contact_Phone_Number_CAIRS
        {
            get { return _Contact_Phone_Number_CAIRS; }
            set { _Contact_Phone_Number_CAIRS = value; MarkColumnModified("Contact_Phone_Number_CAIRS"); }
        }

        /// <summary>
        /// Key_Word pair: both halves are strings, stored and marked separately.
        /// </summary>
        private string _Key_Word;
        [Column("Key_Word")]
        public string Key_Word
        {
            get { return _Key_Word; }
            set { _Key_Word = value; MarkColumnModified("Key_Word"); }
        }

        private string _Key_Word_CAIRS;
        [Column("Key_Word_CAIRS")]
        public string Key_Word_CAIRS
        {
            get { return _Key_Word_CAIRS; }
            set { _Key_Word_CAIRS = value; MarkColumnModified("Key_Word_CAIRS"); }
        }

        /// <summary>
        /// Public_Display_Name, Private_Display_Name and Long_Display_Name are three independent
        /// string pairs. Setting one display name never fills or marks another.
        /// </summary>
        private string _Public_Display_Name;
        [Column("Public_Display_Name")]
        public string Public_Display_Name
        {
            get { return _Public_Display_Name; }
            set { _Public_Display_Name = value; MarkColumnModified("Public_Display_Name"); }
        }

        private string _Public_Display_Name_CAIRS;
        [Column("Public_Display_Name_CAIRS")]
        public string Public_Display_Name_CAIRS
        {
            get { return _Public_Display_Name_CAIRS; }
            set { _Public_Display_Name_CAIRS = value; MarkColumnModified("Public_Display_Name_CAIRS"); }
        }

        /// <summary>
        /// Private_Display_Name pair: both are strings, independent of the public and long names.
        /// </summary>
        private string _Private_Display_Name;
        [Column("Private_Display_Name")]
        public string Private_Display_Name
        {
            get { return _Private_Display_Name; }
            set { _Private_Display_Name = value; MarkColumnModified("Private_Display_Name"); }
        }

        private string _Private_Display_Name_CAIRS;
        [Column("Private_Display_Name_CAIRS")]
        public string Private_Display_Name_CAIRS
        {
            get { return _Private_Display_Name_CAIRS; }
            set { _Private_Display_Name_CAIRS = value; MarkColumnModified("Private_Display_Name_CAIRS"); }
        }

        /// <summary>
        /// Long_Display_Name pair: the setter enforces no length limit on either half.
        /// </summary>
        private string _Long_Display_Name;
        [Column("Long_Display_Name")]
        public string Long_Display_Name
        {
            get { return _Long_Display_Name; }
            set { _Long_Display_Name = value; MarkColumnModified("Long_Display_Name"); }
        }

        private string _Long_Display_Name_CAIRS;
        [Column("Long_Display_Name_CAIRS")]
        public string Long_Display_Name_CAIRS
        {
            get { return _Long_Display_Name_CAIRS; }
            set { _Long_Display_Name_CAIRS = value; MarkColumnModified("Long_Display_Name_CAIRS"); }
        }

        /// <summary>
        /// Publishing is byte? on both sides, so only null or 0–255 can be held.
        /// </summary>
        private byte? _Publishing;
        [Column("Publishing")]
        public byte? Publishing
        {
            get { return _Publishing; }
            set { _Publishing = value; MarkColumnModified("Publishing"); }
        }

        private byte? _Publishing_CAIRS;
        [Column("Publishing_CAIRS")]
        public byte? Publishing_CAIRS
        {
            get { return _Publishing_CAIRS; }
            set { _Publishing_CAIRS = value; MarkColumnModified("Publishing_CAIRS"); }
        }

        /// <summary>
        /// Alt_Number pair: both halves are strings, so any leading zeros are preserved.
        /// </summary>
        private string _Alt_Number;
        [Column("Alt_Number")]
        public string Alt_Number
        {
            get { return _Alt_Number; }
            set { _Alt_Number = value; MarkColumnModified("Alt_Number"); }
        }

        private string _Alt_Number_CAIRS;
        [Column("Alt_Number_CAIRS")]
        public string Alt_Number_CAIRS
        {
            get { return _Alt_Number_CAIRS; }
            set { _Alt_Number_CAIRS = value; MarkColumnModified("Alt_Number_CAIRS"); }
        }

        /// <summary>
        /// Directory_Misc_1 through Directory_Misc_10 are ten string pairs built like the Set_Misc
        /// columns, each half marking only its own numbered name.
        /// </summary>
        private string _Directory_Misc_1;
        [Column("Directory_Misc_1")]
        public string Directory_Misc_1
        {
            get { return _Directory_Misc_1; }
            set { _Directory_Misc_1 = value; MarkColumnModified("Directory_Misc_1"); }
        }

        /// <summary>
        /// Directory_Misc_1_CAIRS is stored independently of Directory_Misc_1.
        /// </summary>
        private string _Directory_Misc_1_CAIRS;
        [Column("Directory_Misc_1_CAIRS")]
        public string Directory_Misc_1_CAIRS
        {
            get { return _Directory_Misc_1_CAIRS; }
            set { _Directory_Misc_1_CAIRS = value; MarkColumnModified("Directory_Misc_1_CAIRS"); }
        }

        /// <summary>
        /// Directory_Misc_2 pair: both halves are strings, marked separately.
        /// </summary>
        private string _Directory_Misc_2;
        [Column("Directory_Misc_2")]
        public string Directory_Misc_2
        {
            get { return _Directory_Misc_2; }
            set { _Directory_Misc_2 = value; MarkColumnModified("Directory_Misc_2"); }
        }

        private string _Directory_Misc_2_CAIRS;
        [Column("Directory_Misc_2_CAIRS")]
        public string Directory_Misc_2_CAIRS
        {
            get { return _Directory_Misc_2_CAIRS; }
            set { _Directory_Misc_2_CAIRS = value; MarkColumnModified("Directory_Misc_2_CAIRS"); }
        }

        /// <summary>
        /// Directory_Misc_3 pair: plain string columns stored as assigned.
        /// </summary>
        private string _Directory_Misc_3;
        [Column("Directory_Misc_3")]
        public string Directory_Misc_3
        {
            get { return _Directory_Misc_3; }
            set { _Directory_Misc_3 = value; MarkColumnModified("Directory_Misc_3"); }
        }

        private string _Directory_Misc_3_CAIRS;
        [Column("Directory_Misc_3_CAIRS")]
        public string Directory_Misc_3_CAIRS
        {
            get { return _Directory_Misc_3_CAIRS; }
            set { _Directory_Misc_3_CAIRS = value; MarkColumnModified("Directory_Misc_3_CAIRS"); }
        }

        /// <summary>
        /// Directory_Misc_4 pair: both halves are strings with no checks.
        /// </summary>
        private string _Directory_Misc_4;
        [Column("Directory_Misc_4")]
        public string Directory_Misc_4
        {
            get { return _Directory_Misc_4; }
            set { _Directory_Misc_4 = value; MarkColumnModified("Directory_Misc_4"); }
        }

        private string _Directory_Misc_4_CAIRS;
        [Column("Directory_Misc_4_CAIRS")]
        public string Directory_Misc_4_CAIRS
        {
            get { return _Directory_Misc_4_CAIRS; }
            set { _Directory_Misc_4_CAIRS = value; MarkColumnModified("Directory_Misc_4_CAIRS"); }
        }

        /// <summary>
        /// Directory_Misc_5 pair: both are strings, each with its own marker string.
        /// </summary>
        private string _Directory_Misc_5;
        [Column("Directory_Misc_5")]
        public string Directory_Misc_5
        {
            get { return _Directory_Misc_5; }
            set { _Directory_Misc_5 = value; MarkColumnModified("Directory_Misc_5"); }
        }

        private string _Directory_Misc_5_CAIRS;
        [Column("Directory_Misc_5_CAIRS")]
        public string Directory_Misc_5_CAIRS
        {
            get { return _Directory_Misc_5_CAIRS; }
            set { _Directory_Misc_5_CAIRS = value; MarkColumnModified("Directory_Misc_5_CAIRS"); }
        }

        /// <summary>
        /// Directory_Misc_6 pair: string columns, independent of one another.
        /// </summary>
        private string _Directory_Misc_6;
        [Column("Directory_Misc_6")]
        public string Directory_Misc_6
        {
            get { return _Directory_Misc_6; }
            set { _Directory_Misc_6 = value; MarkColumnModified("Directory_Misc_6"); }
        }

        private string _Directory_Misc_6_CAIRS;
        [Column("Directory_Misc_6_CAIRS")]
        public string Directory_Misc_6_CAIRS
        {
            get { return _Directory_Misc_6_CAIRS; }
            set { _Directory_Misc_6_CAIRS = value; MarkColumnModified("Directory_Misc_6_CAIRS"); }
        }

        /// <summary>
        /// Directory_Misc_7 pair: both halves are strings, stored unchanged.
        /// </summary>
        private string _Directory_Misc_7;
        [Column("Directory_Misc_7")]
        public string Directory_Misc_7
        {
            get { return _Directory_Misc_7; }
            set { _Directory_Misc_7 = value; MarkColumnModified("Directory_Misc_7"); }
        }

        private string _Directory_Misc_7_CAIRS;
        [Column("Directory_Misc_7_CAIRS")]
        public string Directory_Misc_7_CAIRS
        {
            get { return _Directory_Misc_7_CAIRS; }
            set { _Directory_Misc_7_CAIRS = value; MarkColumnModified("Directory_Misc_7_CAIRS"); }
        }

        /// <summary>
        /// Directory_Misc_8 pair: string columns, each marked on every assignment.
        /// </summary>
        private string _Directory_Misc_8;
        [Column("Directory_Misc_8")]
        public string Directory_Misc_8
        {
            get { return _Directory_Misc_8; }
            set { _Directory_Misc_8 = value; MarkColumnModified("Directory_Misc_8"); }
        }

        private string _Directory_Misc_8_CAIRS;
        [Column("Directory_Misc_8_CAIRS")]
        public string Directory_Misc_8_CAIRS
        {
            get { return _Directory_Misc_8_CAIRS; }
            set { _Directory_Misc_8_CAIRS = value; MarkColumnModified("Directory_Misc_8_CAIRS"); }
        }

        /// <summary>
        /// Directory_Misc_9 pair: both are strings, with no link to the other misc columns.
        /// </summary>
        private string _Directory_Misc_9;
        [Column("Directory_Misc_9")]
        public string Directory_Misc_9
        {
            get { return _Directory_Misc_9; }
            set { _Directory_Misc_9 = value; MarkColumnModified("Directory_Misc_9"); }
        }

        private string _Directory_Misc_9_CAIRS;
        [Column("Directory_Misc_9_CAIRS")]
        public string Directory_Misc_9_CAIRS
        {
            get { return _Directory_Misc_9_CAIRS; }
            set { _Directory_Misc_9_CAIRS = value; MarkColumnModified("Directory_Misc_9_CAIRS"); }
        }

        /// <summary>
        /// Directory_Misc_10 is the last directory misc pair; both halves are strings.
        /// </summary>
        private string _Directory_Misc_10;
        [Column("Directory_Misc_10")]
        public string Directory_Misc_10
        {
            get { return _Directory_Misc_10; }
            set { _Directory_Misc_10 = value; MarkColumnModified("Directory_Misc_10"); }
        }

        private string _Directory_Misc_10_CAIRS;
        [Column("Directory_Misc_10_CAIRS")]
        public string Directory_Misc_10_CAIRS
        {
            get { return _Directory_Misc_10_CAIRS; }
            set { _Directory_Misc_10_CAIRS = value; MarkColumnModified("Directory_Misc_10_CAIRS"); }
        }

        /// <summary>
        /// Call_Appearance_Number is byte? on both sides, so values are limited to null or 0–255.
        /// </summary>
        private byte? _Call_Appearance_Number;
        [Column("Call_Appearance_Number")]
        public byte? Call_Appearance_Number
        {
            get { return _Call_Appearance_Number; }
            set { _Call_Appearance_Number = value; MarkColumnModified("Call_Appearance_Number"); }
        }

        private byte? _Call_Appearance_Number_CAIRS;
        [Column("Call_Appearance_Number_CAIRS")]
        public byte? Call_Appearance_Number_CAIRS
        {
            get { return _Call_Appearance_Number_CAIRS; }
            set { _Call_Appearance_Number_CAIRS = value; MarkColumnModified("Call_Appearance_Number_CAIRS"); }
        }

        /// <summary>
        /// Active_Or_Suspended is a byte? pair rather than a bool, so it can hold any of 256 values
        /// or null. This class maps no value to a state.
        /// </summary>
        private byte? _Active_Or_Suspended;
        [Column("Active_Or_Suspended")]
        public byte? Active_Or_Suspended
        {
            get { return _Active_Or_Suspended; }
            set { _Active_Or_Suspended = value; MarkColumnModified("Active_Or_Suspended"); }
        }

        private byte? _Active_Or_Suspended_CAIRS;
        [Column("Active_Or_Suspended_CAIRS")]
        public byte? Active_Or_Suspended_CAIRS
        {
            get { return _Active_Or_Suspended_CAIRS; }
            set { _Active_Or_Suspended_CAIRS = value; MarkColumnModified("Active_Or_Suspended_CAIRS"); }
        }

        /// <summary>
        /// DirectoryLinePropertiesGUID pair: distinct from the DirLinePropsGUID pair above, with
        /// Guid? on both sides.
        /// </summary>
        private System.Guid? _DirectoryLinePropertiesGUID;
        [Column("DirectoryLinePropertiesGUID")]
        public System.Guid? DirectoryLinePropertiesGUID
        {
            get { return _DirectoryLinePropertiesGUID; }
            set { _DirectoryLinePropertiesGUID = value; MarkColumnModified("DirectoryLinePropertiesGUID"); }
        }

        private System.Guid? _DirectoryLinePropertiesGUID_CAIRS;
        [Column("DirectoryLinePropertiesGUID_CAIRS")]
        public System.Guid? DirectoryLinePropertiesGUID_CAIRS
        {
            get { return _DirectoryLinePropertiesGUID_CAIRS; }
            set { _DirectoryLinePropertiesGUID_CAIRS = value; MarkColumnModified("DirectoryLinePropertiesGUID_CAIRS"); }
        }

        /// <summary>
        /// ClassOfServiceGUID, ClassOfServiceDataGUID and ClassOfServiceVoiceGUID are three
        /// separate nullable links, each paired with a _CAIRS twin. No setter here keeps them
        /// consistent.
        /// </summary>
        private System.Guid? _ClassOfServiceGUID;
        [Column("ClassOfServiceGUID")]
        public System.Guid? ClassOfServiceGUID
        {
            get { return _ClassOfServiceGUID; }
            set { _ClassOfServiceGUID = value; MarkColumnModified("ClassOfServiceGUID"); }
        }

        private System.Guid? _ClassOfServiceGUID_CAIRS;
        [Column("ClassOfServiceGUID_CAIRS")]
        public System.Guid? ClassOfServiceGUID_CAIRS
        {
            get { return _ClassOfServiceGUID_CAIRS; }
            set { _ClassOfServiceGUID_CAIRS = value; MarkColumnModified("ClassOfServiceGUID_CAIRS"); }
        }

        /// <summary>
        /// ClassOfServiceDataGUID pair: Guid? on both sides, set independently of the general and
        /// voice links.
        /// </summary>
        private System.Guid? _ClassOfServiceDataGUID;
        [Column("ClassOfServiceDataGUID")]
        public System.Guid? ClassOfServiceDataGUID
        {
            get { return _ClassOfServiceDataGUID; }
            set { _ClassOfServiceDataGUID = value; MarkColumnModified("ClassOfServiceDataGUID"); }
        }

        private System.Guid? _ClassOfServiceDataGUID_CAIRS;
        [Column("ClassOfServiceDataGUID_CAIRS")]
        public System.Guid? ClassOfServiceDataGUID_CAIRS
        {
            get { return _ClassOfServiceDataGUID_CAIRS; }
            set { _ClassOfServiceDataGUID_CAIRS = value; MarkColumnModified("ClassOfServiceDataGUID_CAIRS"); }
        }

        /// <summary>
        /// ClassOfServiceVoiceGUID pair: nullable, and marked only under its own column name.
        /// </summary>
        private System.Guid? _ClassOfServiceVoiceGUID;
        [Column("ClassOfServiceVoiceGUID")]
        public System.Guid? ClassOfServiceVoiceGUID
        {
            get { return _ClassOfServiceVoiceGUID; }
            set { _ClassOfServiceVoiceGUID = value; MarkColumnModified("ClassOfServiceVoiceGUID"); }
        }

        private System.Guid? _ClassOfServiceVoiceGUID_CAIRS;
        [Column("ClassOfServiceVoiceGUID_CAIRS")]
        public System.Guid? ClassOfServiceVoiceGUID_CAIRS
        {
            get { return _ClassOfServiceVoiceGUID_CAIRS; }
            set { _ClassOfServiceVoiceGUID_CAIRS = value; MarkColumnModified("ClassOfServiceVoiceGUID_CAIRS"); }
        }

        /// <summary>
        /// The ClassOfRestriction GUID, Data and Voice links mirror the class-of-service trio:
        /// three independent nullable pairs.
        /// </summary>
        private System.Guid? _ClassOfRestrictionGUID;
        [Column("ClassOfRestrictionGUID")]
        public System.Guid? ClassOfRestrictionGUID
        {
            get { return _ClassOfRestrictionGUID; }
            set { _ClassOfRestrictionGUID = value; MarkColumnModified("ClassOfRestrictionGUID"); }
        }

        private System.Guid? _ClassOfRestrictionGUID_CAIRS;
        [Column("ClassOfRestrictionGUID_CAIRS")]
        public System.Guid? ClassOfRestrictionGUID_CAIRS
        {
            get { return _ClassOfRestrictionGUID_CAIRS; }
            set { _ClassOfRestrictionGUID_CAIRS = value; MarkColumnModified("ClassOfRestrictionGUID_CAIRS"); }
        }

        /// <summary>
        /// ClassOfRestrictionDataGUID pair: Guid? on both sides.
        /// </summary>
        private System.Guid? _ClassOfRestrictionDataGUID;
        [Column("ClassOfRestrictionDataGUID")]
        public System.Guid? ClassOfRestrictionDataGUID
        {
            get { return _ClassOfRestrictionDataGUID; }
            set { _ClassOfRestrictionDataGUID = value; MarkColumnModified("ClassOfRestrictionDataGUID"); }
        }

        private System.Guid? _ClassOfRestrictionDataGUID_CAIRS;
        [Column("ClassOfRestrictionDataGUID_CAIRS")]
        public System.Guid? ClassOfRestrictionDataGUID_CAIRS
        {
            get { return _ClassOfRestrictionDataGUID_CAIRS; }
            set { _ClassOfRestrictionDataGUID_CAIRS = value; MarkColumnModified("ClassOfRestrictionDataGUID_CAIRS"); }
        }

        /// <summary>
        /// ClassOfRestrictionVoiceGUID pair: nullable links stored as given.
        /// </summary>
        private System.Guid? _ClassOfRestrictionVoiceGUID;
        [Column("ClassOfRestrictionVoiceGUID")]
        public System.Guid? ClassOfRestrictionVoiceGUID
        {
            get { return _ClassOfRestrictionVoiceGUID; }
            set { _ClassOfRestrictionVoiceGUID = value; MarkColumnModified("ClassOfRestrictionVoiceGUID"); }
        }

        private System.Guid? _ClassOfRestrictionVoiceGUID_CAIRS;
        [Column("ClassOfRestrictionVoiceGUID_CAIRS")]
        public System.Guid? ClassOfRestrictionVoiceGUID_CAIRS
        {
            get { return _ClassOfRestrictionVoiceGUID_CAIRS; }
            set { _ClassOfRestrictionVoiceGUID_CAIRS = value; MarkColumnModified("ClassOfRestrictionVoiceGUID_CAIRS"); }
        }

        /// <summary>
        /// SwitchSpeedDialGroup1GUID and SwitchSpeedDialGroup2GUID are separate nullable pairs, and
        /// setting group 1 never touches group 2.
        /// </summary>
        private System.Guid? _SwitchSpeedDialGroup1GUID;
        [Column("SwitchSpeedDialGroup1GUID")]
        public System.Guid? SwitchSpeedDialGroup1GUID
        {
            get { return _SwitchSpeedDialGroup1GUID; }
            set { _SwitchSpeedDialGroup1GUID = value; MarkColumnModified("SwitchSpeedDialGroup1GUID"); }
        }

        private System.Guid? _SwitchSpeedDialGroup1GUID_CAIRS;
        [Column("SwitchSpeedDialGroup1GUID_CAIRS")]
        public System.Guid? SwitchSpeedDialGroup1GUID_CAIRS
        {
            get { return _SwitchSpeedDialGroup1GUID_CAIRS; }
            set { _SwitchSpeedDialGroup1GUID_CAIRS = value; MarkColumnModified("SwitchSpeedDialGroup1GUID_CAIRS"); }
        }

        /// <summary>
        /// SwitchSpeedDialGroup2GUID pair: Guid? on both sides, marked separately.
        /// </summary>
        private System.Guid? _SwitchSpeedDialGroup2GUID;
        [Column("SwitchSpeedDialGroup2GUID")]
        public System.Guid? SwitchSpeedDialGroup2GUID
        {
            get { return _SwitchSpeedDialGroup2GUID; }
            set { _SwitchSpeedDialGroup2GUID = value; MarkColumnModified("SwitchSpeedDialGroup2GUID"); }
        }

        private System.Guid? _SwitchSpeedDialGroup2GUID_CAIRS;
        [Column("SwitchSpeedDialGroup2GUID_CAIRS")]
        public System.Guid? SwitchSpeedDialGroup2GUID_CAIRS
        {
            get { return _SwitchSpeedDialGroup2GUID_CAIRS; }
            set { _SwitchSpeedDialGroup2GUID_CAIRS = value; MarkColumnModified("SwitchSpeedDialGroup2GUID_CAIRS"); }
        }

        /// <summary>
        /// Customer_Group and Customer_SubGroup are independent string pairs; nothing here requires
        /// a subgroup to fit its group.
        /// </summary>
        private string _Customer_Group;
        [Column("Customer_Group")]
        public string Customer_Group
        {
            get { return _Customer_Group; }
            set { _Customer_Group = value; MarkColumnModified("Customer_Group"); }
        }

        private string _Customer_Group_CAIRS;
        [Column("Customer_Group_CAIRS")]
        public string Customer_Group_CAIRS
        {
            get { return _Customer_Group_CAIRS; }
            set { _Customer_Group_CAIRS = value; MarkColumnModified("Customer_Group_CAIRS"); }
        }

        /// <summary>
        /// Customer_SubGroup pair: both halves are strings, stored unchanged.
        /// </summary>
        private string _Customer_SubGroup;
        [Column("Customer_SubGroup")]
        public string Customer_SubGroup
        {
            get { return _Customer_SubGroup; }
            set { _Customer_SubGroup = value; MarkColumnModified("Customer_SubGroup"); }
        }

        private string _Customer_SubGroup_CAIRS;
        [Column("Customer_SubGroup_CAIRS")]
        public string Customer_SubGroup_CAIRS
        {
            get { return _Customer_SubGroup_CAIRS; }
            set { _Customer_SubGroup_CAIRS = value; MarkColumnModified("Customer_SubGroup_CAIRS"); }
        }

        /// <summary>
        /// CXGRP pair: strings stored as given.
        /// </summary>
        private string _CXGRP;
        [Column("CXGRP")]
        public string CXGRP
        {
            get { return _CXGRP; }
            set { _CXGRP = value; MarkColumnModified("CXGRP"); }
        }

        private string _CXGRP_CAIRS;
        [Column("CXGRP_CAIRS")]
        public string CXGRP_CAIRS
        {
            get { return _CXGRP_CAIRS; }
            set { _CXGRP_CAIRS = value; MarkColumnModified("CXGRP_CAIRS"); }
        }

        /// <summary>
        /// RAX is int? on both sides, unlike most of the short-named columns, which are strings or
        /// bytes.
        /// </summary>
        private int? _RAX;
        [Column("RAX")]
        public int? RAX
        {
            get { return _RAX; }
            set { _RAX = value; MarkColumnModified("RAX"); }
        }

        private int? _RAX_CAIRS;
        [Column("RAX_CAIRS")]
        public int? RAX_CAIRS
        {
            get { return _RAX_CAIRS; }
            set { _RAX_CAIRS = value; MarkColumnModified("RAX_CAIRS"); }
        }

        /// <summary>
        /// Ring_Type pair: both halves are strings with no validation.
        /// </summary>
        private string _Ring_Type;
        [Column("Ring_Type")]
        public string Ring_Type
        {
            get { return _Ring_Type; }
            set { _Ring_Type = value; MarkColumnModified("Ring_Type"); }
        }

        private string _Ring_Type_CAIRS;
        [Column("Ring_Type_CAIRS")]
        public string Ring_Type_CAIRS
        {
            get { return _Ring_Type_CAIRS; }
            set { _Ring_Type_CAIRS = value; MarkColumnModified("Ring_Type_CAIRS"); }
        }

        /// <summary>
        /// Password and Password_CAIRS are string columns set and marked exactly like every other
        /// pair, with the value stored as given.
        /// </summary>
        private string _Password;
        [Column("Password")]
        public string Password
        {
            get { return _Password; }
            set { _Password = value; MarkColumnModified("Password"); }
        }

        private string _Password_CAIRS;
        [Column("Password_CAIRS")]
        public string Password_CAIRS
        {
            get { return _Password_CAIRS; }
            set { _Password_CAIRS = value; MarkColumnModified("Password_CAIRS"); }
        }

        /// <summary>
        /// Profile pair: both halves are strings, independent of each other.
        /// </summary>
        private string _Profile;
        [Column("Profile")]
        public string Profile
        {
            get { return _Profile; }
            set { _Profile = value; MarkColumnModified("Profile"); }
        }

        private string _Profile_CAIRS;
        [Column("Profile_CAIRS")]
        public string Profile_CAIRS
        {
            get { return _Profile_CAIRS; }
            set { _Profile_CAIRS = value; MarkColumnModified("Profile_CAIRS"); }
        }

        /// <summary>
        /// FeaturePackageGUID pair: nullable Guid links, with null passed straight through.
        /// </summary>
        private System.Guid? _FeaturePackageGUID;
        [Column("FeaturePackageGUID")]
        public System.Guid? FeaturePackageGUID
        {
            get { return _FeaturePackageGUID; }
            set { _FeaturePackageGUID = value; MarkColumnModified("FeaturePackageGUID"); }
        }

        private System.Guid? _FeaturePackageGUID_CAIRS;
        [Column("FeaturePackageGUID_CAIRS")]
        public System.Guid? FeaturePackageGUID_CAIRS
        {
            get { return _FeaturePackageGUID_CAIRS; }
            set { _FeaturePackageGUID_CAIRS = value; MarkColumnModified("FeaturePackageGUID_CAIRS"); }
        }

        /// <summary>
        /// ILNATT pair: string columns stored as assigned.
        /// </summary>
        private string _ILNATT;
        [Column("ILNATT")]
        public string ILNATT
        {
            get { return _ILNATT; }
            set { _ILNATT = value; MarkColumnModified("ILNATT"); }
        }

        private string _ILNATT_CAIRS;
        [Column("ILNATT_CAIRS")]
        public string ILNATT_CAIRS
        {
            get { return _ILNATT_CAIRS; }
            set { _ILNATT_CAIRS = value; MarkColumnModified("ILNATT_CAIRS"); }
        }

        /// <summary>
        /// Zone pair: both halves are strings, and neither setter affects the other.
        /// </summary>
        private string _Zone;
        [Column("Zone")]
        public string Zone
        {
            get { return _Zone; }
            set { _Zone = value; MarkColumnModified("Zone"); }
        }

        private string _Zone_CAIRS;
        [Column("Zone_CAIRS")]
        public string Zone_CAIRS
        {
            get { return _Zone_CAIRS; }
            set { _Zone_CAIRS = value; MarkColumnModified("Zone_CAIRS"); }
        }

        /// <summary>
        /// Key_Dial_Tone_Feature pair: strings stored without checks.
        /// </summary>
        private string _Key_Dial_Tone_Feature;
        [Column("Key_Dial_Tone_Feature")]
        public string Key_Dial_Tone_Feature
        {
            get { return _Key_Dial_Tone_Feature; }
            set { _Key_Dial_Tone_Feature = value; MarkColumnModified("Key_Dial_Tone_Feature"); }
        }

        private string _Key_Dial_Tone_Feature_CAIRS;
        [Column("Key_Dial_Tone_Feature_CAIRS")]
        public string Key_Dial_Tone_Feature_CAIRS
        {
            get { return _Key_Dial_Tone_Feature_CAIRS; }
            set { _Key_Dial_Tone_Feature_CAIRS = value; MarkColumnModified("Key_Dial_Tone_Feature_CAIRS"); }
        }

        /// <summary>
        /// COSNameGUID and CORNameGUID are separate from the ClassOfService and ClassOfRestriction
        /// Guids above. Each is a nullable pair of its own.
        /// </summary>
        private System.Guid? _COSNameGUID;
        [Column("COSNameGUID")]
        public System.Guid? COSNameGUID
        {
            get { return _COSNameGUID; }
            set { _COSNameGUID = value; MarkColumnModified("COSNameGUID"); }
        }

        private System.Guid? _COSNameGUID_CAIRS;
        [Column("COSNameGUID_CAIRS")]
        public System.Guid? COSNameGUID_CAIRS
        {
            get { return _COSNameGUID_CAIRS; }
            set { _COSNameGUID_CAIRS = value; MarkColumnModified("COSNameGUID_CAIRS"); }
        }

        /// <summary>
        /// CORNameGUID pair: Guid? on both sides, marked only under its own name.
        /// </summary>
        private System.Guid? _CORNameGUID;
        [Column("CORNameGUID")]
        public System.Guid? CORNameGUID
        {
            get { return _CORNameGUID; }
            set { _CORNameGUID = value; MarkColumnModified("CORNameGUID"); }
        }

        private System.Guid? _CORNameGUID_CAIRS;
        [Column("CORNameGUID_CAIRS")]
        public System.Guid? CORNameGUID_CAIRS
        {
            get { return _CORNameGUID_CAIRS; }
            set { _CORNameGUID_CAIRS = value; MarkColumnModified("CORNameGUID_CAIRS"); }
        }

        /// <summary>
        /// Hunt pair: strings, separate from the Switch_Hunt_Group pair further down.
        /// </summary>
        private string _Hunt;
        [Column("Hunt")]
        public string Hunt
        {
            get { return _Hunt; }
            set { _Hunt = value; MarkColumnModified("Hunt"); }
        }

        private string _Hunt_CAIRS;
        [Column("Hunt_CAIRS")]
        public string Hunt_CAIRS
        {
            get { return _Hunt_CAIRS; }
            set { _Hunt_CAIRS = value; MarkColumnModified("Hunt_CAIRS"); }
        }

        /// <summary>
        /// The SIP_ columns, from SIP_Client_Type to SIP_Group_Type, are all string pairs. Each
        /// setter stores its text unchanged and marks its own column.
        /// </summary>
        private string _SIP_Client_Type;
        [Column("SIP_Client_Type")]
        public string SIP_Client_Type
        {
            get { return _SIP_Client_Type; }
            set { _SIP_Client_Type = value; MarkColumnModified("SIP_Client_Type"); }
        }

        private string _SIP_Client_Type_CAIRS;
        [Column("SIP_Client_Type_CAIRS")]
        public string SIP_Client_Type_CAIRS
        {
            get { return _SIP_Client_Type_CAIRS; }
            set { _SIP_Client_Type_CAIRS = value; MarkColumnModified("SIP_Client_Type_CAIRS"); }
        }

        /// <summary>
        /// SIP_EP_Name pair: both halves are strings.
        /// </summary>
        private string _SIP_EP_Name;
        [Column("SIP_EP_Name")]
        public string SIP_EP_Name
        {
            get { return _SIP_EP_Name; }
            set { _SIP_EP_Name = value; MarkColumnModified("SIP_EP_Name"); }
        }

        private string _SIP_EP_Name_CAIRS;
        [Column("SIP_EP_Name_CAIRS")]
        public string SIP_EP_Name_CAIRS
        {
            get { return _SIP_EP_Name_CAIRS; }
            set { _SIP_EP_Name_CAIRS = value; MarkColumnModified("SIP_EP_Name_CAIRS"); }
        }

        /// <summary>
        /// SIP_VMG_Name pair: string columns, each independent of its twin.
        /// </summary>
        private string _SIP_VMG_Name;
        [Column("SIP_VMG_Name")]
        public string SIP_VMG_Name
        {
            get { return _SIP_VMG_Name; }
            set { _SIP_VMG_Name = value; MarkColumnModified("SIP_VMG_Name"); }
        }

        private string _SIP_VMG_Name_CAIRS;
        [Column("SIP_VMG_Name_CAIRS")]
        public string SIP_VMG_Name_CAIRS
        {
            get { return _SIP_VMG_Name_CAIRS; }
            set { _SIP_VMG_Name_CAIRS = value; MarkColumnModified("SIP_VMG_Name_CAIRS"); }
        }

        /// <summary>
        /// SIP_DN pair: held as strings, so the setter does no digit parsing.
        /// </summary>
        private string _SIP_DN;
        [Column("SIP_DN")]
        public string SIP_DN
        {
            get { return _SIP_DN; }
            set { _SIP_DN = value; MarkColumnModified("SIP_DN"); }
        }

        private string _SIP_DN_CAIRS;
        [Column("SIP_DN_CAIRS")]
        public string SIP_DN_CAIRS
        {
            get { return _SIP_DN_CAIRS; }
            set { _SIP_DN_CAIRS = value; MarkColumnModified("SIP_DN_CAIRS"); }
        }

        /// <summary>
        /// SIP_Time_Zone pair: strings with no time-zone lookup on assignment.
        /// </summary>
        private string _SIP_Time_Zone;
        [Column("SIP_Time_Zone")]
        public string SIP_Time_Zone
        {
            get { return _SIP_Time_Zone; }
            set { _SIP_Time_Zone = value; MarkColumnModified("SIP_Time_Zone"); }
        }

        private string _SIP_Time_Zone_CAIRS;
        [Column("SIP_Time_Zone_CAIRS")]
        public string SIP_Time_Zone_CAIRS
        {
            get { return _SIP_Time_Zone_CAIRS; }
            set { _SIP_Time_Zone_CAIRS = value; MarkColumnModified("SIP_Time_Zone_CAIRS"); }
        }

        /// <summary>
        /// SIP_Location pair: string columns stored as given.
        /// </summary>
        private string _SIP_Location;
        [Column("SIP_Location")]
        public string SIP_Location
        {
            get { return _SIP_Location; }
            set { _SIP_Location = value; MarkColumnModified("SIP_Location"); }
        }

        private string _SIP_Location_CAIRS;
        [Column("SIP_Location_CAIRS")]
        public string SIP_Location_CAIRS
        {
            get { return _SIP_Location_CAIRS; }
            set { _SIP_Location_CAIRS = value; MarkColumnModified("SIP_Location_CAIRS"); }
        }

        /// <summary>
        /// SIP_Package pair: both halves are strings.
        /// </summary>
        private string _SIP_Package;
        [Column("SIP_Package")]
        public string SIP_Package
        {
            get { return _SIP_Package; }
            set { _SIP_Package = value; MarkColumnModified("SIP_Package"); }
        }

        private string _SIP_Package_CAIRS;
        [Column("SIP_Package_CAIRS")]
        public string SIP_Package_CAIRS
        {
            get { return _SIP_Package_CAIRS; }
            set { _SIP_Package_CAIRS = value; MarkColumnModified("SIP_Package_CAIRS"); }
        }

        /// <summary>
        /// SIP_URI pair: raw strings, with no URI parsing or escaping here.
        /// </summary>
        private string _SIP_URI;
        [Column("SIP_URI")]
        public string SIP_URI
        {
            get { return _SIP_URI; }
            set { _SIP_URI = value; MarkColumnModified("SIP_URI"); }
        }

        private string _SIP_URI_CAIRS;
        [Column("SIP_URI_CAIRS")]
        public string SIP_URI_CAIRS
        {
            get { return _SIP_URI_CAIRS; }
            set { _SIP_URI_CAIRS = value; MarkColumnModified("SIP_URI_CAIRS"); }
        }

        /// <summary>
        /// SIP_Sub_Domain pair: strings stored unchanged.
        /// </summary>
        private string _SIP_Sub_Domain;
        [Column("SIP_Sub_Domain")]
        public string SIP_Sub_Domain
        {
            get { return _SIP_Sub_Domain; }
            set { _SIP_Sub_Domain = value; MarkColumnModified("SIP_Sub_Domain"); }
        }

        private string _SIP_Sub_Domain_CAIRS;
        [Column("SIP_Sub_Domain_CAIRS")]
        public string SIP_Sub_Domain_CAIRS
        {
            get { return _SIP_Sub_Domain_CAIRS; }
            set { _SIP_Sub_Domain_CAIRS = value; MarkColumnModified("SIP_Sub_Domain_CAIRS"); }
        }

        /// <summary>
        /// SIP_Group_DN pair: both halves are strings, separate from SIP_DN.
        /// </summary>
        private string _SIP_Group_DN;
        [Column("SIP_Group_DN")]
        public string SIP_Group_DN
        {
            get { return _SIP_Group_DN; }
            set { _SIP_Group_DN = value; MarkColumnModified("SIP_Group_DN"); }
        }

        private string _SIP_Group_DN_CAIRS;
        [Column("SIP_Group_DN_CAIRS")]
        public string SIP_Group_DN_CAIRS
        {
            get { return _SIP_Group_DN_CAIRS; }
            set { _SIP_Group_DN_CAIRS = value; MarkColumnModified("SIP_Group_DN_CAIRS"); }
        }

        /// <summary>
        /// SIP_Group_Type is the last SIP pair; both halves are strings.
        /// </summary>
        private string _SIP_Group_Type;
        [Column("SIP_Group_Type")]
        public string SIP_Group_Type
        {
            get { return _SIP_Group_Type; }
            set { _SIP_Group_Type = value; MarkColumnModified("SIP_Group_Type"); }
        }

        private string _SIP_Group_Type_CAIRS;
        [Column("SIP_Group_Type_CAIRS")]
        public string SIP_Group_Type_CAIRS
        {
            get { return _SIP_Group_Type_CAIRS; }
            set { _SIP_Group_Type_CAIRS = value; MarkColumnModified("SIP_Group_Type_CAIRS"); }
        }

        /// <summary>
        /// CICM_User pair: strings, each marked under its own column name.
        /// </summary>
        private string _CICM_User;
        [Column("CICM_User")]
        public string CICM_User
        {
            get { return _CICM_User; }
            set { _CICM_User = value; MarkColumnModified("CICM_User"); }
        }

        private string _CICM_User_CAIRS;
        [Column("CICM_User_CAIRS")]
        public string CICM_User_CAIRS
        {
            get { return _CICM_User_CAIRS; }
            set { _CICM_User_CAIRS = value; MarkColumnModified("CICM_User_CAIRS"); }
        }

        /// <summary>
        /// Enterprise pair: both halves are strings with no checks.
        /// </summary>
        private string _Enterprise;
        [Column("Enterprise")]
        public string Enterprise
        {
            get { return _Enterprise; }
            set { _Enterprise = value; MarkColumnModified("Enterprise"); }
        }

        private string _Enterprise_CAIRS;
        [Column("Enterprise_CAIRS")]
        public string Enterprise_CAIRS
        {
            get { return _Enterprise_CAIRS; }
            set { _Enterprise_CAIRS = value; MarkColumnModified("Enterprise_CAIRS"); }
        }

        /// <summary>
        /// LineClassCodeGUID and DataLineClassCodeGUID are separate nullable pairs. The plain-text
        /// LCC pair further down is also separate and is not kept in step with them.
        /// </summary>
        private System.Guid? _LineClassCodeGUID;
        [Column("LineClassCodeGUID")]
        public System.Guid? LineClassCodeGUID
        {
            get { return _LineClassCodeGUID; }
            set { _LineClassCodeGUID = value; MarkColumnModified("LineClassCodeGUID"); }
        }

        private System.Guid? _LineClassCodeGUID_CAIRS;
        [Column("LineClassCodeGUID_CAIRS")]
        public System.Guid? LineClassCodeGUID_CAIRS
        {
            get { return _LineClassCodeGUID_CAIRS; }
            set { _LineClassCodeGUID_CAIRS = value; MarkColumnModified("LineClassCodeGUID_CAIRS"); }
        }

        /// <summary>
        /// DataLineClassCodeGUID pair: Guid? on both sides, set independently.
        /// </summary>
        private System.Guid? _DataLineClassCodeGUID;
        [Column("DataLineClassCodeGUID")]
        public System.Guid? DataLineClassCodeGUID
        {
            get { return _DataLineClassCodeGUID; }
            set { _DataLineClassCodeGUID = value; MarkColumnModified("DataLineClassCodeGUID"); }
        }

        private System.Guid? _DataLineClassCodeGUID_CAIRS;
        [Column("DataLineClassCodeGUID_CAIRS")]
        public System.Guid? DataLineClassCodeGUID_CAIRS
        {
            get { return _DataLineClassCodeGUID_CAIRS; }
            set { _DataLineClassCodeGUID_CAIRS = value; MarkColumnModified("DataLineClassCodeGUID_CAIRS"); }
        }

        /// <summary>
        /// Switch_Hunt_Group pair: strings, independent of the Hunt pair.
        /// </summary>
        private string _Switch_Hunt_Group;
        [Column("Switch_Hunt_Group")]
        public string Switch_Hunt_Group
        {
            get { return _Switch_Hunt_Group; }
            set { _Switch_Hunt_Group = value; MarkColumnModified("Switch_Hunt_Group"); }
        }

        private string _Switch_Hunt_Group_CAIRS;
        [Column("Switch_Hunt_Group_CAIRS")]
        public string Switch_Hunt_Group_CAIRS
        {
            get { return _Switch_Hunt_Group_CAIRS; }
            set { _Switch_Hunt_Group_CAIRS = value; MarkColumnModified("Switch_Hunt_Group_CAIRS"); }
        }

        /// <summary>
        /// LHK pair: strings stored as given.
        /// </summary>
        private string _LHK;
        [Column("LHK")]
        public string LHK
        {
            get { return _LHK; }
            set { _LHK = value; MarkColumnModified("LHK"); }
        }

        private string _LHK_CAIRS;
        [Column("LHK_CAIRS")]
        public string LHK_CAIRS
        {
            get { return _LHK_CAIRS; }
            set { _LHK_CAIRS = value; MarkColumnModified("LHK_CAIRS"); }
        }

        /// <summary>
        /// FDN pair: both halves are strings.
        /// </summary>
        private string _FDN;
        [Column("FDN")]
        public string FDN
        {
            get { return _FDN; }
            set { _FDN = value; MarkColumnModified("FDN"); }
        }

        private string _FDN_CAIRS;
        [Column("FDN_CAIRS")]
        public string FDN_CAIRS
        {
            get { return _FDN_CAIRS; }
            set { _FDN_CAIRS = value; MarkColumnModified("FDN_CAIRS"); }
        }

        /// <summary>
        /// DES pair: string columns set and marked like the other text pairs, with no
        /// transformation of the value.
        /// </summary>
        private string _DES;
        [Column("DES")]
        public string DES
        {
            get { return _DES; }
            set { _DES = value; MarkColumnModified("DES"); }
        }

        private string _DES_CAIRS;
        [Column("DES_CAIRS")]
        public string DES_CAIRS
        {
            get { return _DES_CAIRS; }
            set { _DES_CAIRS = value; MarkColumnModified("DES_CAIRS"); }
        }

        /// <summary>
        /// LNRS pair: strings, each independent of its twin.
        /// </summary>
        private string _LNRS;
        [Column("LNRS")]
        public string LNRS
        {
            get { return _LNRS; }
            set { _LNRS = value; MarkColumnModified("LNRS"); }
        }

        private string _LNRS_CAIRS;
        [Column("LNRS_CAIRS")]
        public string LNRS_CAIRS
        {
            get { return _LNRS_CAIRS; }
            set { _LNRS_CAIRS = value; MarkColumnModified("LNRS_CAIRS"); }
        }

        /// <summary>
        /// LPK pair: both halves are strings.
        /// </summary>
        private string _LPK;
        [Column("LPK")]
        public string LPK
        {
            get { return _LPK; }
            set { _LPK = value; MarkColumnModified("LPK"); }
        }

        private string _LPK_CAIRS;
        [Column("LPK_CAIRS")]
        public string LPK_CAIRS
        {
            get { return _LPK_CAIRS; }
            set { _LPK_CAIRS = value; MarkColumnModified("LPK_CAIRS"); }
        }

        /// <summary>
        /// RCO is byte? on both sides, so it is limited to null or 0–255.
        /// </summary>
        private byte? _RCO;
        [Column("RCO")]
        public byte? RCO
        {
            get { return _RCO; }
            set { _RCO = value; MarkColumnModified("RCO"); }
        }

        private byte? _RCO_CAIRS;
        [Column("RCO_CAIRS")]
        public byte? RCO_CAIRS
        {
            get { return _RCO_CAIRS; }
            set { _RCO_CAIRS = value; MarkColumnModified("RCO_CAIRS"); }
        }

        /// <summary>
        /// AST pair: string columns stored unchanged.
        /// </summary>
        private string _AST;
        [Column("AST")]
        public string AST
        {
            get { return _AST; }
            set { _AST = value; MarkColumnModified("AST"); }
        }

        private string _AST_CAIRS;
        [Column("AST_CAIRS")]
        public string AST_CAIRS
        {
            get { return _AST_CAIRS; }
            set { _AST_CAIRS = value; MarkColumnModified("AST_CAIRS"); }
        }

        /// <summary>
        /// IAPG is byte? on both sides, with the same 0–255 limit as RCO.
        /// </summary>
        private byte? _IAPG;
        [Column("IAPG")]
        public byte? IAPG
        {
            get { return _IAPG; }
            set { _IAPG = value; MarkColumnModified("IAPG"); }
        }

        private byte? _IAPG_CAIRS;
        [Column("IAPG_CAIRS")]
        public byte? IAPG_CAIRS
        {
            get { return _IAPG_CAIRS; }
            set { _IAPG_CAIRS = value; MarkColumnModified("IAPG_CAIRS"); }
        }

        /// <summary>
        /// VoiceMail pair: both halves are strings, stored as given.
        /// </summary>
        private string _VoiceMail;
        [Column("VoiceMail")]
        public string VoiceMail
        {
            get { return _VoiceMail; }
            set { _VoiceMail = value; MarkColumnModified("VoiceMail"); }
        }

        private string _VoiceMail_CAIRS;
        [Column("VoiceMail_CAIRS")]
        public string VoiceMail_CAIRS
        {
            get { return _VoiceMail_CAIRS; }
            set { _VoiceMail_CAIRS = value; MarkColumnModified("VoiceMail_CAIRS"); }
        }

        /// <summary>
        /// CallPickUpGroupMemberGUID and CallPickUpGroupGUID are separate nullable pairs; nothing
        /// here checks that a member belongs to the group.
        /// </summary>
        private System.Guid? _CallPickUpGroupMemberGUID;
        [Column("CallPickUpGroupMemberGUID")]
        public System.Guid? CallPickUpGroupMemberGUID
        {
            get { return _CallPickUpGroupMemberGUID; }
            set { _CallPickUpGroupMemberGUID = value; MarkColumnModified("CallPickUpGroupMemberGUID"); }
        }

        private System.Guid? _CallPickUpGroupMemberGUID_CAIRS;
        [Column("CallPickUpGroupMemberGUID_CAIRS")]
        public System.Guid? CallPickUpGroupMemberGUID_CAIRS
        {
            get { return _CallPickUpGroupMemberGUID_CAIRS; }
            set { _CallPickUpGroupMemberGUID_CAIRS = value; MarkColumnModified("CallPickUpGroupMemberGUID_CAIRS"); }
        }

        /// <summary>
        /// CallPickUpGroupGUID pair: Guid? on both sides, set independently of the member link.
        /// </summary>
        private System.Guid? _CallPickUpGroupGUID;
        [Column("CallPickUpGroupGUID")]
        public System.Guid? CallPickUpGroupGUID
        {
            get { return _CallPickUpGroupGUID; }
            set { _CallPickUpGroupGUID = value; MarkColumnModified("CallPickUpGroupGUID"); }
        }

        private System.Guid? _CallPickUpGroupGUID_CAIRS;
        [Column("CallPickUpGroupGUID_CAIRS")]
        public System.Guid? CallPickUpGroupGUID_CAIRS
        {
            get { return _CallPickUpGroupGUID_CAIRS; }
            set { _CallPickUpGroupGUID_CAIRS = value; MarkColumnModified("CallPickUpGroupGUID_CAIRS"); }
        }

        /// <summary>
        /// CPU_Options pair: strings, separate from the general Options pair below.
        /// </summary>
        private string _CPU_Options;
        [Column("CPU_Options")]
        public string CPU_Options
        {
            get { return _CPU_Options; }
            set { _CPU_Options = value; MarkColumnModified("CPU_Options"); }
        }

        private string _CPU_Options_CAIRS;
        [Column("CPU_Options_CAIRS")]
        public string CPU_Options_CAIRS
        {
            get { return _CPU_Options_CAIRS; }
            set { _CPU_Options_CAIRS = value; MarkColumnModified("CPU_Options_CAIRS"); }
        }

        /// <summary>
        /// IntercomGroupMemberGUID and IntercomGroupGUID follow the same member-and-group pattern
        /// as call pickup: two independent nullable pairs.
        /// </summary>
        private System.Guid? _IntercomGroupMemberGUID;
        [Column("IntercomGroupMemberGUID")]
        public System.Guid? IntercomGroupMemberGUID
        {
            get { return _IntercomGroupMemberGUID; }
            set { _IntercomGroupMemberGUID = value; MarkColumnModified("IntercomGroupMemberGUID"); }
        }

        private System.Guid? _IntercomGroupMemberGUID_CAIRS;
        [Column("IntercomGroupMemberGUID_CAIRS")]
        public System.Guid? IntercomGroupMemberGUID_CAIRS
        {
            get { return _IntercomGroupMemberGUID_CAIRS; }
            set { _IntercomGroupMemberGUID_CAIRS = value; MarkColumnModified("IntercomGroupMemberGUID_CAIRS"); }
        }

        /// <summary>
        /// IntercomGroupGUID pair: Guid? on both sides.
        /// </summary>
        private System.Guid? _IntercomGroupGUID;
        [Column("IntercomGroupGUID")]
        public System.Guid? IntercomGroupGUID
        {
            get { return _IntercomGroupGUID; }
            set { _IntercomGroupGUID = value; MarkColumnModified("IntercomGroupGUID"); }
        }

        private System.Guid? _IntercomGroupGUID_CAIRS;
        [Column("IntercomGroupGUID_CAIRS")]
        public System.Guid? IntercomGroupGUID_CAIRS
        {
            get { return _IntercomGroupGUID_CAIRS; }
            set { _IntercomGroupGUID_CAIRS = value; MarkColumnModified("IntercomGroupGUID_CAIRS"); }
        }

        /// <summary>
        /// Intercom_Address pair: text stored without parsing.
        /// </summary>
        private string _Intercom_Address;
        [Column("Intercom_Address")]
        public string Intercom_Address
        {
            get { return _Intercom_Address; }
            set { _Intercom_Address = value; MarkColumnModified("Intercom_Address"); }
        }

        private string _Intercom_Address_CAIRS;
        [Column("Intercom_Address_CAIRS")]
        public string Intercom_Address_CAIRS
        {
            get { return _Intercom_Address_CAIRS; }
            set { _Intercom_Address_CAIRS = value; MarkColumnModified("Intercom_Address_CAIRS"); }
        }

        /// <summary>
        /// AcdGroupGUID pair: nullable Guid links, with null stored as given.
        /// </summary>
        private System.Guid? _AcdGroupGUID;
        [Column("AcdGroupGUID")]
        public System.Guid? AcdGroupGUID
        {
            get { return _AcdGroupGUID; }
            set { _AcdGroupGUID = value; MarkColumnModified("AcdGroupGUID"); }
        }

        private System.Guid? _AcdGroupGUID_CAIRS;
        [Column("AcdGroupGUID_CAIRS")]
        public System.Guid? AcdGroupGUID_CAIRS
        {
            get { return _AcdGroupGUID_CAIRS; }
            set { _AcdGroupGUID_CAIRS = value; MarkColumnModified("AcdGroupGUID_CAIRS"); }
        }

        /// <summary>
        /// Options pair: strings, independent of CPU_Options.
        /// </summary>
        private string _Options;
        [Column("Options")]
        public string Options
        {
            get { return _Options; }
            set { _Options = value; MarkColumnModified("Options"); }
        }

        private string _Options_CAIRS;
        [Column("Options_CAIRS")]
        public string Options_CAIRS
        {
            get { return _Options_CAIRS; }
            set { _Options_CAIRS = value; MarkColumnModified("Options_CAIRS"); }
        }

        /// <summary>
        /// LCC pair: string columns, not tied to the LineClassCodeGUID links.
        /// </summary>
        private string _LCC;
        [Column("LCC")]
        public string LCC
        {
            get { return _LCC; }
            set { _LCC = value; MarkColumnModified("LCC"); }
        }

        private string _LCC_CAIRS;
        [Column("LCC_CAIRS")]
        public string LCC_CAIRS
        {
            get { return _LCC_CAIRS; }
            set { _LCC_CAIRS = value; MarkColumnModified("LCC_CAIRS"); }
        }

        /// <summary>
        /// Expansion_Module is typed Guid? on both sides, while Expansion_Module_Count below is a
        /// separate int?. Setting the module link does not change the count.
        /// </summary>
        private System.Guid? _Expansion_Module;
        [Column("Expansion_Module")]
        public System.Guid? Expansion_Module
        {
            get { return _Expansion_Module; }
            set { _Expansion_Module = value; MarkColumnModified("Expansion_Module"); }
        }

        private System.Guid? _Expansion_Module_CAIRS;
        [Column("Expansion_Module_CAIRS")]
        public System.Guid? Expansion_Module_CAIRS
        {
            get { return _Expansion_Module_CAIRS; }
            set { _Expansion_Module_CAIRS = value; MarkColumnModified("Expansion_Module_CAIRS"); }
        }

        /// <summary>
        /// Expansion_Module_Count pair: int? on both sides. The setter accepts any int, including
        /// negatives.
        /// </summary>
        private int? _Expansion_Module_Count;
        [Column("Expansion_Module_Count")]
        public int? Expansion_Module_Count
        {
            get { return _Expansion_Module_Count; }
            set { _Expansion_Module_Count = value; MarkColumnModified("Expansion_Module_Count"); }
        }

        private int? _Expansion_Module_Count_CAIRS;
        [Column("Expansion_Module_Count_CAIRS")]
        public int? Expansion_Module_Count_CAIRS
        {
            get { return _Expansion_Module_Count_CAIRS; }
            set { _Expansion_Module_Count_CAIRS = value; MarkColumnModified("Expansion_Module_Count_CAIRS"); }
        }

        /// <summary>
        /// BuildingGUID is nullable here, unlike the non-nullable BuildingGUID in
        /// CombinedFillPercentage.
        /// </summary>
        private System.Guid? _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private System.Guid? _BuildingGUID_CAIRS;
        [Column("BuildingGUID_CAIRS")]
        public System.Guid? BuildingGUID_CAIRS
        {
            get { return _BuildingGUID_CAIRS; }
            set { _BuildingGUID_CAIRS = value; MarkColumnModified("BuildingGUID_CAIRS"); }
        }

        /// <summary>
        /// Floor, Room and Jack are independent string pairs stored exactly as given.
        /// </summary>
        private string _Floor;
        [Column("Floor")]
        public string Floor
        {
            get { return _Floor; }
            set { _Floor = value; MarkColumnModified("Floor"); }
        }

        private string _Floor_CAIRS;
        [Column("Floor_CAIRS")]
        public string Floor_CAIRS
        {
            get { return _Floor_CAIRS; }
            set { _Floor_CAIRS = value; MarkColumnModified("Floor_CAIRS"); }
        }

        /// <summary>
        /// Room pair: both halves are strings.
        /// </summary>
        private string _Room;
        [Column("Room")]
        public string Room
        {
            get { return _Room; }
            set { _Room = value; MarkColumnModified("Room"); }
        }

        private string _Room_CAIRS;
        [Column("Room_CAIRS")]
        public string Room_CAIRS
        {
            get { return _Room_CAIRS; }
            set { _Room_CAIRS = value; MarkColumnModified("Room_CAIRS"); }
        }

        /// <summary>
        /// Jack pair: strings, each marked separately.
        /// </summary>
        private string _Jack;
        [Column("Jack")]
        public string Jack
        {
            get { return _Jack; }
            set { _Jack = value; MarkColumnModified("Jack"); }
        }

        private string _Jack_CAIRS;
        [Column("Jack_CAIRS")]
        public string Jack_CAIRS
        {
            get { return _Jack_CAIRS; }
            set { _Jack_CAIRS = value; MarkColumnModified("Jack_CAIRS"); }
        }

        /// <summary>
        /// Connectivity_Misc_1 to Connectivity_Misc_3 are three string pairs shaped like the other
        /// numbered misc columns.
        /// </summary>
        private string _Connectivity_Misc_1;
        [Column("Connectivity_Misc_1")]
        public string Connectivity_Misc_1
        {
            get { return _Connectivity_Misc_1; }
            set { _Connectivity_Misc_1 = value; MarkColumnModified("Connectivity_Misc_1"); }
        }

        private string _Connectivity_Misc_1_CAIRS;
        [Column("Connectivity_Misc_1_CAIRS")]
        public string Connectivity_Misc_1_CAIRS
        {
            get { return _Connectivity_Misc_1_CAIRS; }
            set { _Connectivity_Misc_1_CAIRS = value; MarkColumnModified("Connectivity_Misc_1_CAIRS"); }
        }

        /// <summary>
        /// Connectivity_Misc_2 pair: both halves are strings.
        /// </summary>
        private string _Connectivity_Misc_2;
        [Column("Connectivity_Misc_2")]
        public string Connectivity_Misc_2
        {
            get { return _Connectivity_Misc_2; }
            set { _Connectivity_Misc_2 = value; MarkColumnModified("Connectivity_Misc_2"); }
        }

        private string _Connectivity_Misc_2_CAIRS;
        [Column("Connectivity_Misc_2_CAIRS")]
        public string Connectivity_Misc_2_CAIRS
        {
            get { return _Connectivity_Misc_2_CAIRS; }
            set { _Connectivity_Misc_2_CAIRS = value; MarkColumnModified("Connectivity_Misc_2_CAIRS"); }
        }

        /// <summary>
        /// Connectivity_Misc_3 pair: string columns, independent of one another.
        /// </summary>
        private string _Connectivity_Misc_3;
        [Column("Connectivity_Misc_3")]
        public string Connectivity_Misc_3
        {
            get { return _Connectivity_Misc_3; }
            set { _Connectivity_Misc_3 = value; MarkColumnModified("Connectivity_Misc_3"); }
        }

        private string _Connectivity_Misc_3_CAIRS;
        [Column("Connectivity_Misc_3_CAIRS")]
        public string Connectivity_Misc_3_CAIRS
        {
            get { return _Connectivity_Misc_3_CAIRS; }
            set { _Connectivity_Misc_3_CAIRS = value; MarkColumnModified("Connectivity_Misc_3_CAIRS"); }
        }

        /// <summary>
        /// BFTN pair: strings stored unchanged.
        /// </summary>
        private string _BFTN;
        [Column("BFTN")]
        public string BFTN
        {
            get { return _BFTN; }
            set { _BFTN = value; MarkColumnModified("BFTN"); }
        }

        private string _BFTN_CAIRS;
        [Column("BFTN_CAIRS")]
        public string BFTN_CAIRS
        {
            get { return _BFTN_CAIRS; }
            set { _BFTN_CAIRS = value; MarkColumnModified("BFTN_CAIRS"); }
        }

        /// <summary>
        /// Channel is a string pair, unlike the byte? Button_Channel pair, so it has no 0–255
        /// limit.
        /// </summary>
        private string _Channel;
        [Column("Channel")]
        public string Channel
        {
            get { return _Channel; }
            set { _Channel = value; MarkColumnModified("Channel"); }
        }

        private string _Channel_CAIRS;
        [Column("Channel_CAIRS")]
        public string Channel_CAIRS
        {
            get { return _Channel_CAIRS; }
            set { _Channel_CAIRS = value; MarkColumnModified("Channel_CAIRS"); }
        }

        /// <summary>
        /// PrimaryExtension is a string pair and is not tied to Primary_Number_Button, which is an
        /// int? pair; this is the last pair in the class.
        /// </summary>
        private string _PrimaryExtension;
        [Column("PrimaryExtension")]
        public string PrimaryExtension
        {
            get { return _PrimaryExtension; }
            set { _PrimaryExtension = value; MarkColumnModified("PrimaryExtension"); }
        }

        /// <summary>
        /// Marks only "PrimaryExtension_CAIRS", like every _CAIRS setter, leaving its plain twin's
        /// state alone.
        /// </summary>
        private string _PrimaryExtension_CAIRS;
        [Column("PrimaryExtension_CAIRS")]
        public string PrimaryExtension_CAIRS
        {
            get { return _PrimaryExtension_CAIRS; }
            set { _PrimaryExtension_CAIRS = value; MarkColumnModified("PrimaryExtension_CAIRS"); }
        }
    }
}
