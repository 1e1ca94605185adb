/*
 * Maps one row of the DirectoryLineProperties table to an object in which each column is a
 * property backed by a private field. Each setter stores the value and then calls
 * MarkColumnModified, inherited from CairsDBRecord, passing the same name that appears in that
 * property's Column attribute. As a result, the base class is told about every column assigned
 * since the object was built. The constructor sets a new GUID through the same setter, so the key
 * column counts as assigned from the start. Values are not validated, trimmed or cross-checked
 * here, and no link between the Guid? columns and other rows is checked.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The row is read from and written to DirectoryLineProperties. Because of ExplicitColumns,
    /// only members with a Column attribute are mapped. GUID is the key with AutoIncrement off, so
    /// the database does not produce it and the object must carry its own key value before it is
    /// inserted.
    /// </summary>
    [Serializable]
    [TableName("DirectoryLineProperties")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class DirectoryLineProperty : CairsDBRecord<DirectoryLineProperty>
    {
        /// <summary>
        /// Generates the key up front because it is not auto-incremented, so new
        /// DirectoryLineProperty() already holds a fresh GUID. Because the value goes through the
        /// property setter, GUID is reported as modified before any other property is set. Code
        /// that loads an existing row and assigns GUID afterwards simply replaces the generated
        /// value.
        /// </summary>
        public DirectoryLineProperty()
        {
            GUID = Guid.NewGuid();
        }

        /// <summary>
        /// The private backing fields are the object's state. Because the class is [Serializable],
        /// the runtime serializer copies these fields directly and runs neither the constructor nor
        /// the setters when it restores an object, so restoring makes no MarkColumnModified calls.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // Every property below repeats this setter pattern: assign the field, then pass the
            // column name to MarkColumnModified. The string must stay identical to the Column
            // attribute above it, as it does for every property here. If one is renamed without
            // the other, the base class receives a name that does not match the mapped column. The
            // old value is not compared, so assigning the same value again still marks the column.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            // Guid? columns accept null. Setting null still calls MarkColumnModified, so null is
            // recorded as an assignment just like a real key. Never touching the property leaves
            // the column unmarked.
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid? _PortGUID;
        [Column("PortGUID")]
        public System.Guid? PortGUID
        {
            get { return _PortGUID; }
            set { _PortGUID = value; MarkColumnModified("PortGUID"); }
        }

        /// <summary>
        /// ClassOfServiceGUID, ClassOfServiceDataGUID and ClassOfServiceVoiceGUID are three
        /// independent columns. Assigning one leaves the other two, and their modified state,
        /// unchanged. The ClassOfRestriction trio below follows the same rule.
        /// </summary>
        private System.Guid? _ClassOfServiceGUID;
        [Column("ClassOfServiceGUID")]
        public System.Guid? ClassOfServiceGUID
        {
            get { return _ClassOfServiceGUID; }
            set { _ClassOfServiceGUID = value; MarkColumnModified("ClassOfServiceGUID"); }
        }

        private System.Guid? _ClassOfServiceDataGUID;
        [Column("ClassOfServiceDataGUID")]
        public System.Guid? ClassOfServiceDataGUID
        {
            get { return _ClassOfServiceDataGUID; }
            set { _ClassOfServiceDataGUID = value; MarkColumnModified("ClassOfServiceDataGUID"); }
        }

        private System.Guid? _ClassOfServiceVoiceGUID;
        [Column("ClassOfServiceVoiceGUID")]
        public System.Guid? ClassOfServiceVoiceGUID
        {
            get { return _ClassOfServiceVoiceGUID; }
            set { _ClassOfServiceVoiceGUID = value; MarkColumnModified("ClassOfServiceVoiceGUID"); }
        }

        private System.Guid? _ClassOfRestrictionGUID;
        [Column("ClassOfRestrictionGUID")]
        public System.Guid? ClassOfRestrictionGUID
        {
            get { return _ClassOfRestrictionGUID; }
            set { _ClassOfRestrictionGUID = value; MarkColumnModified("ClassOfRestrictionGUID"); }
        }

        private System.Guid? _ClassOfRestrictionDataGUID;
        [Column("ClassOfRestrictionDataGUID")]
        public System.Guid? ClassOfRestrictionDataGUID
        {
            get { return _ClassOfRestrictionDataGUID; }
            set { _ClassOfRestrictionDataGUID = value; MarkColumnModified("ClassOfRestrictionDataGUID"); }
        }

        private System.Guid? _ClassOfRestrictionVoiceGUID;
        [Column("ClassOfRestrictionVoiceGUID")]
        public System.Guid? ClassOfRestrictionVoiceGUID
        {
            get { return _ClassOfRestrictionVoiceGUID; }
            set { _ClassOfRestrictionVoiceGUID = value; MarkColumnModified("ClassOfRestrictionVoiceGUID"); }
        }

        /// <summary>
        /// The two speed-dial group slots are separate nullable columns. Nothing in the class stops
        /// both from holding the same GUID or requires slot 1 to be filled before slot 2.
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

        /// <summary>
        /// String columns store exactly what is assigned. null, empty and whitespace-only text are
        /// distinct values, and this class applies no length limit or trimming.
        /// </summary>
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
        /// RAX accepts any Int32 value or null. A wider source value, such as a long, must be
        /// converted by the caller before it can be assigned.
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

        private string _Key_Dial_Tone_Feature;
        [Column("Key_Dial_Tone_Feature")]
        public string Key_Dial_Tone_Feature
        {
            get { return _Key_Dial_Tone_Feature; }
            set { _Key_Dial_Tone_Feature = value; MarkColumnModified("Key_Dial_Tone_Feature"); }
        }

        /// <summary>
        /// COSNameGUID and CORNameGUID are columns separate from the ClassOfService and
        /// ClassOfRestriction keys above. Setting one group neither updates nor marks the other.
        /// </summary>
        private System.Guid? _COSNameGUID;
        [Column("COSNameGUID")]
        public System.Guid? COSNameGUID
        {
            get { return _COSNameGUID; }
            set { _COSNameGUID = value; MarkColumnModified("COSNameGUID"); }
        }

        private System.Guid? _CORNameGUID;
        [Column("CORNameGUID")]
        public System.Guid? CORNameGUID
        {
            get { return _CORNameGUID; }
            set { _CORNameGUID = value; MarkColumnModified("CORNameGUID"); }
        }

        private string _Hunt;
        [Column("Hunt")]
        public string Hunt
        {
            get { return _Hunt; }
            set { _Hunt = value; MarkColumnModified("Hunt"); }
        }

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
        /// LineClassCodeGUID and DataLineClassCodeGUID are independent nullable references, so
        /// either can be set or left null on its own.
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
        /// byte? holds 0 to 255 or null, and an int source needs an explicit cast. In an unchecked
        /// context (byte)300 gives 44 (300 − 256), while in a checked context the same cast throws
        /// OverflowException. IAPG below has the same range.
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

        /// <summary>
        /// VoiceMail is the last mapped column. To add a column, copy this field, Column attribute
        /// and setter together and keep the three names aligned so that MarkColumnModified reports
        /// the mapped name.
        /// </summary>
        private string _VoiceMail;
        [Column("VoiceMail")]
        public string VoiceMail
        {
            get { return _VoiceMail; }
            set { _VoiceMail = value; MarkColumnModified("VoiceMail"); }
        }
    }
}
