/*
 * Holds one row of the SetManagementList table as a flat record of a set's site, building,
 * location, organization, subscriber, class-of-service, switch, device, account, miscellaneous and
 * emergency-location values. Every column uses the same shape: a private backing field, a public
 * property tagged with [Column], and a setter that stores the value and then passes the column's
 * name to MarkColumnModified, which is inherited from CairsDBRecord. Getters only return the
 * field. No property validates, trims or converts its input. What a column may hold (null or not,
 * and its range) comes only from the CLR type chosen for it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Unlike the other record classes in this document, this one declares no [PrimaryKey]
    /// attribute and has no constructor. Every field therefore starts at its type's default until a
    /// caller or the mapper assigns it. [Serializable] makes runtime serialization copy the private
    /// backing fields, so the field names are part of that serialized shape.
    /// </summary>
    [Serializable]
    [TableName("SetManagementList")]
    [ExplicitColumns]
    [DisplayModel]
    public class SetManagementList : CairsDBRecord<SetManagementList>
    {
        /// <summary>
        /// The backing field is plain Guid rather than Guid?, so this column can never read back as
        /// null. A record that never has GUID assigned just holds the type's default value.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            // Getters return the stored field directly with no lazy loading or lookup, so reading
            // a property never changes the record or marks anything modified.
            get { return _GUID; }
            // The value is stored first and the column is marked second, so the field already
            // holds the new value if MarkColumnModified throws. No comparison with the old value
            // is made, so assigning an identical GUID still records "GUID" as modified.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// SiteGUID is non-nullable like GUID, whereas the text column Site below is a string. The
        /// identifier and the display name are kept as separate columns, and nothing here keeps
        /// them consistent with each other.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// The string passed to MarkColumnModified repeats the [Column] name by hand in every
        /// setter. Renaming a column means editing both literals together, because a mismatch would
        /// report a name the mapping does not use.
        /// </summary>
        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private string _Building;
        [Column("Building")]
        public string Building
        {
            get { return _Building; }
            set { _Building = value; MarkColumnModified("Building"); }
        }

        /// <summary>
        /// Directory_Building_Name is a separate column from Building. Setting one leaves the other
        /// unchanged and unmarked, since each setter marks only its own column.
        /// </summary>
        private string _Directory_Building_Name;
        [Column("Directory_Building_Name")]
        public string Directory_Building_Name
        {
            get { return _Directory_Building_Name; }
            set { _Directory_Building_Name = value; MarkColumnModified("Directory_Building_Name"); }
        }

        /// <summary>
        /// Primary_Number and Number are both strings, so any leading zeros or formatting
        /// characters survive as given. No numeric parsing happens at this level.
        /// </summary>
        private string _Primary_Number;
        [Column("Primary_Number")]
        public string Primary_Number
        {
            get { return _Primary_Number; }
            set { _Primary_Number = value; MarkColumnModified("Primary_Number"); }
        }

        private string _Number;
        [Column("Number")]
        public string Number
        {
            get { return _Number; }
            set { _Number = value; MarkColumnModified("Number"); }
        }

        /// <summary>
        /// BuildingGUID is nullable (Guid?), unlike SiteGUID, so a row may carry a Building name
        /// with no building identifier. Assigning null still marks "BuildingGUID" as modified.
        /// </summary>
        private System.Guid? _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private string _Floor;
        [Column("Floor")]
        public string Floor
        {
            get { return _Floor; }
            set { _Floor = value; MarkColumnModified("Floor"); }
        }

        private string _Room;
        [Column("Room")]
        public string Room
        {
            get { return _Room; }
            set { _Room = value; MarkColumnModified("Room"); }
        }

        private string _Jack;
        [Column("Jack")]
        public string Jack
        {
            get { return _Jack; }
            set { _Jack = value; MarkColumnModified("Jack"); }
        }

        /// <summary>
        /// The three Connectivity_Misc columns form a numbered series with identical string
        /// setters. Each reports only its own suffixed name, so Connectivity_Misc_2 changing does
        /// not mark 1 or 3.
        /// </summary>
        private string _Connectivity_Misc_1;
        [Column("Connectivity_Misc_1")]
        public string Connectivity_Misc_1
        {
            get { return _Connectivity_Misc_1; }
            set { _Connectivity_Misc_1 = value; MarkColumnModified("Connectivity_Misc_1"); }
        }

        private string _Connectivity_Misc_2;
        [Column("Connectivity_Misc_2")]
        public string Connectivity_Misc_2
        {
            get { return _Connectivity_Misc_2; }
            set { _Connectivity_Misc_2 = value; MarkColumnModified("Connectivity_Misc_2"); }
        }

        private string _Connectivity_Misc_3;
        [Column("Connectivity_Misc_3")]
        public string Connectivity_Misc_3
        {
            get { return _Connectivity_Misc_3; }
            set { _Connectivity_Misc_3 = value; MarkColumnModified("Connectivity_Misc_3"); }
        }

        private string _Alternate_location;
        [Column("Alternate_location")]
        public string Alternate_location
        {
            get { return _Alternate_location; }
            set { _Alternate_location = value; MarkColumnModified("Alternate_location"); }
        }

        /// <summary>
        /// Organization, Organization_Path and OrganizationGUID are independent columns. Writing
        /// the GUID does not refresh the name or the path, so a caller that changes one must set
        /// the others if they are meant to agree.
        /// </summary>
        private string _Organization;
        [Column("Organization")]
        public string Organization
        {
            get { return _Organization; }
            set { _Organization = value; MarkColumnModified("Organization"); }
        }

        private string _Organization_Path;
        [Column("Organization_Path")]
        public string Organization_Path
        {
            get { return _Organization_Path; }
            set { _Organization_Path = value; MarkColumnModified("Organization_Path"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private string _Subscriber;
        [Column("Subscriber")]
        public string Subscriber
        {
            get { return _Subscriber; }
            set { _Subscriber = value; MarkColumnModified("Subscriber"); }
        }

        private string _Job_Description;
        [Column("Job_Description")]
        public string Job_Description
        {
            get { return _Job_Description; }
            set { _Job_Description = value; MarkColumnModified("Job_Description"); }
        }

        /// <summary>
        /// LineClassCodeGUID and the switch class-of-service and class-of-restriction GUIDs further
        /// down are all nullable, so any of these links may be absent on a row.
        /// </summary>
        private System.Guid? _LineClassCodeGUID;
        [Column("LineClassCodeGUID")]
        public System.Guid? LineClassCodeGUID
        {
            get { return _LineClassCodeGUID; }
            set { _LineClassCodeGUID = value; MarkColumnModified("LineClassCodeGUID"); }
        }

        /// <summary>
        /// Each class appears as a code column plus a _Name column (Class_Of_Service and
        /// Class_Of_Service_Name, and the same for restriction). Both halves are plain strings set
        /// separately.
        /// </summary>
        private string _Class_Of_Service;
        [Column("Class_Of_Service")]
        public string Class_Of_Service
        {
            get { return _Class_Of_Service; }
            set { _Class_Of_Service = value; MarkColumnModified("Class_Of_Service"); }
        }

        private string _Class_Of_Service_Name;
        [Column("Class_Of_Service_Name")]
        public string Class_Of_Service_Name
        {
            get { return _Class_Of_Service_Name; }
            set { _Class_Of_Service_Name = value; MarkColumnModified("Class_Of_Service_Name"); }
        }

        private string _Class_Of_Restriction;
        [Column("Class_Of_Restriction")]
        public string Class_Of_Restriction
        {
            get { return _Class_Of_Restriction; }
            set { _Class_Of_Restriction = value; MarkColumnModified("Class_Of_Restriction"); }
        }

        private string _Class_Of_Restriction_Name;
        [Column("Class_Of_Restriction_Name")]
        public string Class_Of_Restriction_Name
        {
            get { return _Class_Of_Restriction_Name; }
            set { _Class_Of_Restriction_Name = value; MarkColumnModified("Class_Of_Restriction_Name"); }
        }

        private System.Guid? _SwitchClassOfServiceGUID;
        [Column("SwitchClassOfServiceGUID")]
        public System.Guid? SwitchClassOfServiceGUID
        {
            get { return _SwitchClassOfServiceGUID; }
            set { _SwitchClassOfServiceGUID = value; MarkColumnModified("SwitchClassOfServiceGUID"); }
        }

        private System.Guid? _SwitchClassOfRestrictionGUID;
        [Column("SwitchClassOfRestrictionGUID")]
        public System.Guid? SwitchClassOfRestrictionGUID
        {
            get { return _SwitchClassOfRestrictionGUID; }
            set { _SwitchClassOfRestrictionGUID = value; MarkColumnModified("SwitchClassOfRestrictionGUID"); }
        }

        /// <summary>
        /// COSNameGUID and CORNameGUID are kept alongside the SwitchClassOf…GUID columns as
        /// separate nullable identifiers. Nothing in this class derives one from another.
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

        private string _Trouble_Restoration_Priority;
        [Column("Trouble_Restoration_Priority")]
        public string Trouble_Restoration_Priority
        {
            get { return _Trouble_Restoration_Priority; }
            set { _Trouble_Restoration_Priority = value; MarkColumnModified("Trouble_Restoration_Priority"); }
        }

        private string _Office_Symbol;
        [Column("Office_Symbol")]
        public string Office_Symbol
        {
            get { return _Office_Symbol; }
            set { _Office_Symbol = value; MarkColumnModified("Office_Symbol"); }
        }

        /// <summary>
        /// Port_Number is stored as text while Button_Number just below is numeric, so ports may
        /// hold non-digit characters but buttons cannot.
        /// </summary>
        private string _Port_Number;
        [Column("Port_Number")]
        public string Port_Number
        {
            get { return _Port_Number; }
            set { _Port_Number = value; MarkColumnModified("Port_Number"); }
        }

        /// <summary>
        /// Button_Number is a non-nullable byte, limited to 0–255 and defaulting to 0. An int such
        /// as 300 needs an explicit cast to be assigned, and an unchecked cast stores 300 − 256 =
        /// 44 without any error here.
        /// </summary>
        private byte _Button_Number;
        [Column("Button_Number")]
        public byte Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        private string _Set_Device;
        [Column("Set_Device")]
        public string Set_Device
        {
            get { return _Set_Device; }
            set { _Set_Device = value; MarkColumnModified("Set_Device"); }
        }

        /// <summary>
        /// SwitchGUID (nullable identifier) and Switch (text) are separate columns. A row may name
        /// a switch without linking it, or the reverse.
        /// </summary>
        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Switch;
        [Column("Switch")]
        public string Switch
        {
            get { return _Switch; }
            set { _Switch = value; MarkColumnModified("Switch"); }
        }

        /// <summary>
        /// Manufacturer and Device_Type are nullable bytes (0–255 or null), while SwitchType uses a
        /// nullable int. The narrower type throws only on a checked cast beyond 255.
        /// </summary>
        private byte? _Manufacturer;
        [Column("Manufacturer")]
        public byte? Manufacturer
        {
            get { return _Manufacturer; }
            set { _Manufacturer = value; MarkColumnModified("Manufacturer"); }
        }

        private byte? _Device_Type;
        [Column("Device_Type")]
        public byte? Device_Type
        {
            get { return _Device_Type; }
            set { _Device_Type = value; MarkColumnModified("Device_Type"); }
        }

        private int? _SwitchType;
        [Column("SwitchType")]
        public int? SwitchType
        {
            get { return _SwitchType; }
            set { _SwitchType = value; MarkColumnModified("SwitchType"); }
        }

        /// <summary>
        /// Install_Date is a nullable DateTime and is stored exactly as given. No time-zone or
        /// date-only normalization happens in the setter.
        /// </summary>
        private System.DateTime? _Install_Date;
        [Column("Install_Date")]
        public System.DateTime? Install_Date
        {
            get { return _Install_Date; }
            set { _Install_Date = value; MarkColumnModified("Install_Date"); }
        }

        /// <summary>
        /// Publishing is a non-nullable byte, so unlike Manufacturer it always has a value and
        /// reads 0 when unset.
        /// </summary>
        private byte _Publishing;
        [Column("Publishing")]
        public byte Publishing
        {
            get { return _Publishing; }
            set { _Publishing = value; MarkColumnModified("Publishing"); }
        }

        /// <summary>
        /// IsMultiLineHuntMember, IsMultiLineHuntPrimary and IsSpeedDialGroup are typed as strings,
        /// not bool. Their contents are whatever text the source row supplies, and callers must
        /// compare them as text.
        /// </summary>
        private string _IsMultiLineHuntMember;
        [Column("IsMultiLineHuntMember")]
        public string IsMultiLineHuntMember
        {
            get { return _IsMultiLineHuntMember; }
            set { _IsMultiLineHuntMember = value; MarkColumnModified("IsMultiLineHuntMember"); }
        }

        private string _IsMultiLineHuntPrimary;
        [Column("IsMultiLineHuntPrimary")]
        public string IsMultiLineHuntPrimary
        {
            get { return _IsMultiLineHuntPrimary; }
            set { _IsMultiLineHuntPrimary = value; MarkColumnModified("IsMultiLineHuntPrimary"); }
        }

        private string _IsSpeedDialGroup;
        [Column("IsSpeedDialGroup")]
        public string IsSpeedDialGroup
        {
            get { return _IsSpeedDialGroup; }
            set { _IsSpeedDialGroup = value; MarkColumnModified("IsSpeedDialGroup"); }
        }

        /// <summary>
        /// SubscriberGUID, SubscriberTCOGUID and TCOGuidResolved are three separate nullable
        /// columns. Setting one never fills or clears the others.
        /// </summary>
        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private System.Guid? _SubscriberTCOGUID;
        [Column("SubscriberTCOGUID")]
        public System.Guid? SubscriberTCOGUID
        {
            get { return _SubscriberTCOGUID; }
            set { _SubscriberTCOGUID = value; MarkColumnModified("SubscriberTCOGUID"); }
        }

        private System.Guid? _TCOGuidResolved;
        [Column("TCOGuidResolved")]
        public System.Guid? TCOGuidResolved
        {
            get { return _TCOGuidResolved; }
            set { _TCOGuidResolved = value; MarkColumnModified("TCOGuidResolved"); }
        }

        private string _Telephone_Control_Officer_Group;
        [Column("Telephone_Control_Officer_Group")]
        public string Telephone_Control_Officer_Group
        {
            get { return _Telephone_Control_Officer_Group; }
            set { _Telephone_Control_Officer_Group = value; MarkColumnModified("Telephone_Control_Officer_Group"); }
        }

        /// <summary>
        /// Account_Number (text) and AccountGUID (nullable identifier) are independent. ChargeType,
        /// Billing_Start_Date and Account_Type that follow are also nullable or reference types, so
        /// a row without an account can leave all of them empty.
        /// </summary>
        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private System.Guid? _AccountGUID;
        [Column("AccountGUID")]
        public System.Guid? AccountGUID
        {
            get { return _AccountGUID; }
            set { _AccountGUID = value; MarkColumnModified("AccountGUID"); }
        }

        private string _ChargeType;
        [Column("ChargeType")]
        public string ChargeType
        {
            get { return _ChargeType; }
            set { _ChargeType = value; MarkColumnModified("ChargeType"); }
        }

        private System.DateTime? _Billing_Start_Date;
        [Column("Billing_Start_Date")]
        public System.DateTime? Billing_Start_Date
        {
            get { return _Billing_Start_Date; }
            set { _Billing_Start_Date = value; MarkColumnModified("Billing_Start_Date"); }
        }

        /// <summary>
        /// Account_Type is a nullable byte, so it holds 0–255 or null, with the same casting
        /// behavior as Manufacturer.
        /// </summary>
        private byte? _Account_Type;
        [Column("Account_Type")]
        public byte? Account_Type
        {
            get { return _Account_Type; }
            set { _Account_Type = value; MarkColumnModified("Account_Type"); }
        }

        /// <summary>
        /// Set_Misc_1 through Set_Misc_20 are twenty identical string columns. Each setter marks
        /// only its own numbered name, so a loop that fills them must still go through each
        /// property to have every column marked.
        /// </summary>
        private string _Set_Misc_1;
        [Column("Set_Misc_1")]
        public string Set_Misc_1
        {
            get { return _Set_Misc_1; }
            set { _Set_Misc_1 = value; MarkColumnModified("Set_Misc_1"); }
        }

        private string _Set_Misc_2;
        [Column("Set_Misc_2")]
        public string Set_Misc_2
        {
            get { return _Set_Misc_2; }
            set { _Set_Misc_2 = value; MarkColumnModified("Set_Misc_2"); }
        }

        private string _Set_Misc_3;
        [Column("Set_Misc_3")]
        public string Set_Misc_3
        {
            get { return _Set_Misc_3; }
            set { _Set_Misc_3 = value; MarkColumnModified("Set_Misc_3"); }
        }

        private string _Set_Misc_4;
        [Column("Set_Misc_4")]
        public string Set_Misc_4
        {
            get { return _Set_Misc_4; }
            set { _Set_Misc_4 = value; MarkColumnModified("Set_Misc_4"); }
        }

        private string _Set_Misc_5;
        [Column("Set_Misc_5")]
        public string Set_Misc_5
        {
            get { return _Set_Misc_5; }
            set { _Set_Misc_5 = value; MarkColumnModified("Set_Misc_5"); }
        }

        private string _Set_Misc_6;
        [Column("Set_Misc_6")]
        public string Set_Misc_6
        {
            get { return _Set_Misc_6; }
            set { _Set_Misc_6 = value; MarkColumnModified("Set_Misc_6"); }
        }

        private string _Set_Misc_7;
        [Column("Set_Misc_7")]
        public string Set_Misc_7
        {
            get { return _Set_Misc_7; }
            set { _Set_Misc_7 = value; MarkColumnModified("Set_Misc_7"); }
        }

        private string _Set_Misc_8;
        [Column("Set_Misc_8")]
        public string Set_Misc_8
        {
            get { return _Set_Misc_8; }
            set { _Set_Misc_8 = value; MarkColumnModified("Set_Misc_8"); }
        }

        private string _Set_Misc_9;
        [Column("Set_Misc_9")]
        public string Set_Misc_9
        {
            get { return _Set_Misc_9; }
            set { _Set_Misc_9 = value; MarkColumnModified("Set_Misc_9"); }
        }

        private string _Set_Misc_10;
        [Column("Set_Misc_10")]
        public string Set_Misc_10
        {
            get { return _Set_Misc_10; }
            set { _Set_Misc_10 = value; MarkColumnModified("Set_Misc_10"); }
        }

        private string _Set_Misc_11;
        [Column("Set_Misc_11")]
        public string Set_Misc_11
        {
            // Misc setters take null and empty strings alike without complaint. Either value marks
            // the column modified exactly like any other assignment.
            get { return _Set_Misc_11; }
            set { _Set_Misc_11 = value; MarkColumnModified("Set_Misc_11"); }
        }

        private string _Set_Misc_12;
        [Column("Set_Misc_12")]
        public string Set_Misc_12
        {
            get { return _Set_Misc_12; }
            set { _Set_Misc_12 = value; MarkColumnModified("Set_Misc_12"); }
        }

        private string _Set_Misc_13;
        [Column("Set_Misc_13")]
        public string Set_Misc_13
        {
            get { return _Set_Misc_13; }
            set { _Set_Misc_13 = value; MarkColumnModified("Set_Misc_13"); }
        }

        private string _Set_Misc_14;
        [Column("Set_Misc_14")]
        public string Set_Misc_14
        {
            get { return _Set_Misc_14; }
            set { _Set_Misc_14 = value; MarkColumnModified("Set_Misc_14"); }
        }

        private string _Set_Misc_15;
        [Column("Set_Misc_15")]
        public string Set_Misc_15
        {
            get { return _Set_Misc_15; }
            set { _Set_Misc_15 = value; MarkColumnModified("Set_Misc_15"); }
        }

        private string _Set_Misc_16;
        [Column("Set_Misc_16")]
        public string Set_Misc_16
        {
            get { return _Set_Misc_16; }
            set { _Set_Misc_16 = value; MarkColumnModified("Set_Misc_16"); }
        }

        private string _Set_Misc_17;
        [Column("Set_Misc_17")]
        public string Set_Misc_17
        {
            get { return _Set_Misc_17; }
            set { _Set_Misc_17 = value; MarkColumnModified("Set_Misc_17"); }
        }

        private string _Set_Misc_18;
        [Column("Set_Misc_18")]
        public string Set_Misc_18
        {
            get { return _Set_Misc_18; }
            set { _Set_Misc_18 = value; MarkColumnModified("Set_Misc_18"); }
        }

        private string _Set_Misc_19;
        [Column("Set_Misc_19")]
        public string Set_Misc_19
        {
            get { return _Set_Misc_19; }
            set { _Set_Misc_19 = value; MarkColumnModified("Set_Misc_19"); }
        }

        /// <summary>
        /// Set_Misc_20 is the last of the numbered set-level miscellaneous series. Adding a
        /// twenty-first column would need a new field, property, [Column] name and matching setter
        /// literal.
        /// </summary>
        private string _Set_Misc_20;
        [Column("Set_Misc_20")]
        public string Set_Misc_20
        {
            get { return _Set_Misc_20; }
            set { _Set_Misc_20 = value; MarkColumnModified("Set_Misc_20"); }
        }

        /// <summary>
        /// ResourceManagerGUID is a nullable identifier stored beside the free-text Personnel
        /// column, with no link enforced between them.
        /// </summary>
        private System.Guid? _ResourceManagerGUID;
        [Column("ResourceManagerGUID")]
        public System.Guid? ResourceManagerGUID
        {
            get { return _ResourceManagerGUID; }
            set { _ResourceManagerGUID = value; MarkColumnModified("ResourceManagerGUID"); }
        }

        private string _Personnel;
        [Column("Personnel")]
        public string Personnel
        {
            get { return _Personnel; }
            set { _Personnel = value; MarkColumnModified("Personnel"); }
        }

        /// <summary>
        /// Directory_Misc_1 through Directory_Misc_10 follow the same numbered string pattern as
        /// Set_Misc and mark only their own column each.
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
        /// The four Emergency_Location columns hold extension, building, floor and room as
        /// independent strings. They are not derived from Building, Floor or Room earlier in the
        /// record, so changing those leaves these untouched.
        /// </summary>
        private string _Emergency_Location_Extension;
        [Column("Emergency_Location_Extension")]
        public string Emergency_Location_Extension
        {
            get { return _Emergency_Location_Extension; }
            set { _Emergency_Location_Extension = value; MarkColumnModified("Emergency_Location_Extension"); }
        }

        private string _Emergency_Location_Building;
        [Column("Emergency_Location_Building")]
        public string Emergency_Location_Building
        {
            get { return _Emergency_Location_Building; }
            set { _Emergency_Location_Building = value; MarkColumnModified("Emergency_Location_Building"); }
        }

        private string _Emergency_Location_Floor;
        [Column("Emergency_Location_Floor")]
        public string Emergency_Location_Floor
        {
            get { return _Emergency_Location_Floor; }
            set { _Emergency_Location_Floor = value; MarkColumnModified("Emergency_Location_Floor"); }
        }

        private string _Emergency_Location_Room;
        [Column("Emergency_Location_Room")]
        public string Emergency_Location_Room
        {
            get { return _Emergency_Location_Room; }
            // As in every setter above, the field is written before the column name is reported.
            // The last property ends the column list without any aggregate step.
            set { _Emergency_Location_Room = value; MarkColumnModified("Emergency_Location_Room"); }
        }
    }
}
