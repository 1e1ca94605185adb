/*
 * Maps one row of the CircuitList table onto a flat object in which every column is a property
 * backed by a private field. A getter returns its field unchanged. Each setter first stores the
 * value and then passes that column's name to MarkColumnModified, inherited from CairsDBRecord, so
 * every assignment through a property is reported by column name. The columns combine the
 * circuit's own data with site, organization, billing, building and location details, forty
 * free-text Circuit_Misc columns and Notes. No property validates, trims or converts its input.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns means only members carrying a Column attribute are mapped, so the private
    /// backing fields stay out of the mapping. Unlike CircuitNameTemplate, this class declares no
    /// PrimaryKey attribute.
    /// </summary>
    [Serializable]
    [TableName("CircuitList")]
    [ExplicitColumns]
    [DisplayModel]
    public class CircuitList : CairsDBRecord<CircuitList>
    {
        /// <summary>
        /// In this class, each backing field is written only by its own setter. Code that assigned
        /// a field directly would skip the MarkColumnModified call, so later code here should go
        /// through the property.
        /// </summary>
        private System.Guid _GUID;
        /// <summary>
        /// The Column name, the property name and the literal passed to MarkColumnModified are
        /// three separate spellings of one name. Renaming a column means changing the attribute and
        /// the setter's string together, because nothing links them at compile time.
        /// </summary>
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The setter does not compare against the old value, so assigning the same GUID again
            // still calls MarkColumnModified. Because Guid is a value type, this property can
            // never hold null.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Circuit_Name is a plain string with no null, length or uniqueness check, so null, empty
        /// and repeated names are all accepted here.
        /// </summary>
        private string _Circuit_Name;
        [Column("Circuit_Name")]
        public string Circuit_Name
        {
            get { return _Circuit_Name; }
            set { _Circuit_Name = value; MarkColumnModified("Circuit_Name"); }
        }

        /// <summary>
        /// CircuitTypeGUID and SiteGUID are non-nullable Guid. OrganizationGUID,
        /// ResourceManagerGUID, BillingAccountGUID, BuildingGUID, TCOGuidResolved and
        /// SubscriberGUID are Guid?, so only those can carry an absent value.
        /// </summary>
        private System.Guid _CircuitTypeGUID;
        [Column("CircuitTypeGUID")]
        public System.Guid CircuitTypeGUID
        {
            get { return _CircuitTypeGUID; }
            set { _CircuitTypeGUID = value; MarkColumnModified("CircuitTypeGUID"); }
        }

        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Assigning null is allowed here, and it still passes "OrganizationGUID" to
        /// MarkColumnModified like any other value.
        /// </summary>
        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        /// <summary>
        /// Site is text held alongside SiteGUID. The two are independent properties, and setting
        /// one never changes the other.
        /// </summary>
        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private System.Guid? _ResourceManagerGUID;
        [Column("ResourceManagerGUID")]
        public System.Guid? ResourceManagerGUID
        {
            get { return _ResourceManagerGUID; }
            set { _ResourceManagerGUID = value; MarkColumnModified("ResourceManagerGUID"); }
        }

        /// <summary>
        /// Organization_Path and Organization_Name are stored exactly as given. This class does not
        /// parse them or check them against OrganizationGUID.
        /// </summary>
        private string _Organization_Path;
        [Column("Organization_Path")]
        public string Organization_Path
        {
            get { return _Organization_Path; }
            set { _Organization_Path = value; MarkColumnModified("Organization_Path"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        /// <summary>
        /// Circuit_Type is text kept separately from CircuitTypeGUID, with no link between them in
        /// this class.
        /// </summary>
        private string _Circuit_Type;
        [Column("Circuit_Type")]
        public string Circuit_Type
        {
            get { return _Circuit_Type; }
            set { _Circuit_Type = value; MarkColumnModified("Circuit_Type"); }
        }

        private System.Guid? _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid? BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        /// <summary>
        /// Account_Number is a string, so leading zeros and non-digit characters survive unchanged,
        /// for example "007-A".
        /// </summary>
        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        /// <summary>
        /// Billing_Start_Date and Billing_End_Date are set independently and either may be null.
        /// This class does not check that the start falls before the end. A DateTime keeps its
        /// Kind, so a Utc value is returned as Utc and a Local value as Local.
        /// </summary>
        private System.DateTime? _Billing_Start_Date;
        [Column("Billing_Start_Date")]
        public System.DateTime? Billing_Start_Date
        {
            get { return _Billing_Start_Date; }
            set { _Billing_Start_Date = value; MarkColumnModified("Billing_Start_Date"); }
        }

        private System.DateTime? _Billing_End_Date;
        [Column("Billing_End_Date")]
        public System.DateTime? Billing_End_Date
        {
            get { return _Billing_End_Date; }
            set { _Billing_End_Date = value; MarkColumnModified("Billing_End_Date"); }
        }

        /// <summary>
        /// Local_Circuit_ID is free text with no format check.
        /// </summary>
        private string _Local_Circuit_ID;
        [Column("Local_Circuit_ID")]
        public string Local_Circuit_ID
        {
            get { return _Local_Circuit_ID; }
            set { _Local_Circuit_ID = value; MarkColumnModified("Local_Circuit_ID"); }
        }

        private System.Guid? _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        private string _First_Connection_Name;
        [Column("First_Connection_Name")]
        public string First_Connection_Name
        {
            get { return _First_Connection_Name; }
            set { _First_Connection_Name = value; MarkColumnModified("First_Connection_Name"); }
        }

        /// <summary>
        /// First_Path_Number is int?, so null is distinct from 0. Reading .Value while HasValue is
        /// false throws InvalidOperationException, so callers must test for null first.
        /// </summary>
        private int? _First_Path_Number;
        [Column("First_Path_Number")]
        public int? First_Path_Number
        {
            get { return _First_Path_Number; }
            set { _First_Path_Number = value; MarkColumnModified("First_Path_Number"); }
        }

        /// <summary>
        /// Floor and Room are strings, so values such as "B1" or "12A" are kept as text and are
        /// never parsed as numbers.
        /// </summary>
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

        /// <summary>
        /// TCOGuidResolved, like the other Guid? columns, accepts null, and a null assignment is
        /// still marked.
        /// </summary>
        private System.Guid? _TCOGuidResolved;
        [Column("TCOGuidResolved")]
        public System.Guid? TCOGuidResolved
        {
            get { return _TCOGuidResolved; }
            set { _TCOGuidResolved = value; MarkColumnModified("TCOGuidResolved"); }
        }

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private string _Circuit_Description;
        [Column("Circuit_Description")]
        public string Circuit_Description
        {
            get { return _Circuit_Description; }
            set { _Circuit_Description = value; MarkColumnModified("Circuit_Description"); }
        }

        /// <summary>
        /// Default_Needed_Paths is a short, so it ranges from -32768 to 32767 and cannot be null.
        /// Negative values are not rejected here, and an instance that was never assigned reports
        /// 0.
        /// </summary>
        private short _Default_Needed_Paths;
        [Column("Default_Needed_Paths")]
        public short Default_Needed_Paths
        {
            get { return _Default_Needed_Paths; }
            set { _Default_Needed_Paths = value; MarkColumnModified("Default_Needed_Paths"); }
        }

        /// <summary>
        /// The priority is text rather than a number, so any ordering depends on how callers
        /// compare the strings. Under ordinal comparison, "10" sorts before "9".
        /// </summary>
        private string _Trouble_Restoration_Priority;
        [Column("Trouble_Restoration_Priority")]
        public string Trouble_Restoration_Priority
        {
            get { return _Trouble_Restoration_Priority; }
            set { _Trouble_Restoration_Priority = value; MarkColumnModified("Trouble_Restoration_Priority"); }
        }

        /// <summary>
        /// Bandwidth is text, so units and formatting are whatever the caller supplies, and no
        /// numeric conversion happens here.
        /// </summary>
        private string _Bandwidth;
        [Column("Bandwidth")]
        public string Bandwidth
        {
            get { return _Bandwidth; }
            set { _Bandwidth = value; MarkColumnModified("Bandwidth"); }
        }

        /// <summary>
        /// Circuit_Misc_1 through Circuit_Misc_40 share one pattern: a string field, a property,
        /// and a setter that reports its own numbered column. The number in the field, the
        /// attribute, the property and the string must agree. If Circuit_Misc_12 passed
        /// "Circuit_Misc_21", the wrong column would be marked.
        /// </summary>
        private string _Circuit_Misc_1;
        [Column("Circuit_Misc_1")]
        public string Circuit_Misc_1
        {
            get { return _Circuit_Misc_1; }
            set { _Circuit_Misc_1 = value; MarkColumnModified("Circuit_Misc_1"); }
        }

        private string _Circuit_Misc_2;
        [Column("Circuit_Misc_2")]
        public string Circuit_Misc_2
        {
            get { return _Circuit_Misc_2; }
            set { _Circuit_Misc_2 = value; MarkColumnModified("Circuit_Misc_2"); }
        }

        private string _Circuit_Misc_3;
        [Column("Circuit_Misc_3")]
        public string Circuit_Misc_3
        {
            get { return _Circuit_Misc_3; }
            set { _Circuit_Misc_3 = value; MarkColumnModified("Circuit_Misc_3"); }
        }

        private string _Circuit_Misc_4;
        [Column("Circuit_Misc_4")]
        public string Circuit_Misc_4
        {
            get { return _Circuit_Misc_4; }
            set { _Circuit_Misc_4 = value; MarkColumnModified("Circuit_Misc_4"); }
        }

        private string _Circuit_Misc_5;
        [Column("Circuit_Misc_5")]
        public string Circuit_Misc_5
        {
            get { return _Circuit_Misc_5; }
            set { _Circuit_Misc_5 = value; MarkColumnModified("Circuit_Misc_5"); }
        }

        private string _Circuit_Misc_6;
        [Column("Circuit_Misc_6")]
        public string Circuit_Misc_6
        {
            get { return _Circuit_Misc_6; }
            set { _Circuit_Misc_6 = value; MarkColumnModified("Circuit_Misc_6"); }
        }

        private string _Circuit_Misc_7;
        [Column("Circuit_Misc_7")]
        public string Circuit_Misc_7
        {
            get { return _Circuit_Misc_7; }
            set { _Circuit_Misc_7 = value; MarkColumnModified("Circuit_Misc_7"); }
        }

        private string _Circuit_Misc_8;
        [Column("Circuit_Misc_8")]
        public string Circuit_Misc_8
        {
            get { return _Circuit_Misc_8; }
            set { _Circuit_Misc_8 = value; MarkColumnModified("Circuit_Misc_8"); }
        }

        private string _Circuit_Misc_9;
        [Column("Circuit_Misc_9")]
        public string Circuit_Misc_9
        {
            get { return _Circuit_Misc_9; }
            set { _Circuit_Misc_9 = value; MarkColumnModified("Circuit_Misc_9"); }
        }

        private string _Circuit_Misc_10;
        [Column("Circuit_Misc_10")]
        public string Circuit_Misc_10
        {
            get { return _Circuit_Misc_10; }
            set { _Circuit_Misc_10 = value; MarkColumnModified("Circuit_Misc_10"); }
        }

        /// <summary>
        /// Official is a non-nullable bool, so an instance that was never assigned reports false,
        /// and a null cannot be represented. It is declared between Circuit_Misc_10 and
        /// Circuit_Misc_11. Columns are matched by the name in their Column attribute, not by where
        /// they are declared.
        /// </summary>
        private bool _Official;
        [Column("Official")]
        public bool Official
        {
            get { return _Official; }
            // Assigning false still calls MarkColumnModified, even though false is also the
            // field's initial value.
            set { _Official = value; MarkColumnModified("Official"); }
        }

        private string _Circuit_Misc_11;
        [Column("Circuit_Misc_11")]
        public string Circuit_Misc_11
        {
            get { return _Circuit_Misc_11; }
            set { _Circuit_Misc_11 = value; MarkColumnModified("Circuit_Misc_11"); }
        }

        private string _Circuit_Misc_12;
        [Column("Circuit_Misc_12")]
        public string Circuit_Misc_12
        {
            get { return _Circuit_Misc_12; }
            set { _Circuit_Misc_12 = value; MarkColumnModified("Circuit_Misc_12"); }
        }

        private string _Circuit_Misc_13;
        [Column("Circuit_Misc_13")]
        public string Circuit_Misc_13
        {
            get { return _Circuit_Misc_13; }
            set { _Circuit_Misc_13 = value; MarkColumnModified("Circuit_Misc_13"); }
        }

        private string _Circuit_Misc_14;
        [Column("Circuit_Misc_14")]
        public string Circuit_Misc_14
        {
            get { return _Circuit_Misc_14; }
            set { _Circuit_Misc_14 = value; MarkColumnModified("Circuit_Misc_14"); }
        }

        private string _Circuit_Misc_15;
        [Column("Circuit_Misc_15")]
        public string Circuit_Misc_15
        {
            get { return _Circuit_Misc_15; }
            set { _Circuit_Misc_15 = value; MarkColumnModified("Circuit_Misc_15"); }
        }

        private string _Circuit_Misc_16;
        [Column("Circuit_Misc_16")]
        public string Circuit_Misc_16
        {
            get { return _Circuit_Misc_16; }
            set { _Circuit_Misc_16 = value; MarkColumnModified("Circuit_Misc_16"); }
        }

        private string _Circuit_Misc_17;
        [Column("Circuit_Misc_17")]
        public string Circuit_Misc_17
        {
            get { return _Circuit_Misc_17; }
            set { _Circuit_Misc_17 = value; MarkColumnModified("Circuit_Misc_17"); }
        }

        private string _Circuit_Misc_18;
        [Column("Circuit_Misc_18")]
        public string Circuit_Misc_18
        {
            get { return _Circuit_Misc_18; }
            set { _Circuit_Misc_18 = value; MarkColumnModified("Circuit_Misc_18"); }
        }

        private string _Circuit_Misc_19;
        [Column("Circuit_Misc_19")]
        public string Circuit_Misc_19
        {
            get { return _Circuit_Misc_19; }
            set { _Circuit_Misc_19 = value; MarkColumnModified("Circuit_Misc_19"); }
        }

        private string _Circuit_Misc_20;
        [Column("Circuit_Misc_20")]
        public string Circuit_Misc_20
        {
            get { return _Circuit_Misc_20; }
            set { _Circuit_Misc_20 = value; MarkColumnModified("Circuit_Misc_20"); }
        }

        /// <summary>
        /// Notes accepts a string of any length, and this class does not truncate it.
        /// </summary>
        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }

        /// <summary>
        /// The numbered columns resume at 21 after Notes. As with 1 to 20, each is independent, and
        /// nothing requires lower numbers to be filled before higher ones.
        /// </summary>
        private string _Circuit_Misc_21;
        [Column("Circuit_Misc_21")]
        public string Circuit_Misc_21
        {
            get { return _Circuit_Misc_21; }
            set { _Circuit_Misc_21 = value; MarkColumnModified("Circuit_Misc_21"); }
        }

        private string _Circuit_Misc_22;
        [Column("Circuit_Misc_22")]
        public string Circuit_Misc_22
        {
            get { return _Circuit_Misc_22; }
            set { _Circuit_Misc_22 = value; MarkColumnModified("Circuit_Misc_22"); }
        }

        private string _Circuit_Misc_23;
        [Column("Circuit_Misc_23")]
        public string Circuit_Misc_23
        {
            get { return _Circuit_Misc_23; }
            set { _Circuit_Misc_23 = value; MarkColumnModified("Circuit_Misc_23"); }
        }

        private string _Circuit_Misc_24;
        [Column("Circuit_Misc_24")]
        public string Circuit_Misc_24
        {
            get { return _Circuit_Misc_24; }
            set { _Circuit_Misc_24 = value; MarkColumnModified("Circuit_Misc_24"); }
        }

        private string _Circuit_Misc_25;
        [Column("Circuit_Misc_25")]
        public string Circuit_Misc_25
        {
            get { return _Circuit_Misc_25; }
            set { _Circuit_Misc_25 = value; MarkColumnModified("Circuit_Misc_25"); }
        }

        private string _Circuit_Misc_26;
        [Column("Circuit_Misc_26")]
        public string Circuit_Misc_26
        {
            get { return _Circuit_Misc_26; }
            set { _Circuit_Misc_26 = value; MarkColumnModified("Circuit_Misc_26"); }
        }

        private string _Circuit_Misc_27;
        [Column("Circuit_Misc_27")]
        public string Circuit_Misc_27
        {
            get { return _Circuit_Misc_27; }
            set { _Circuit_Misc_27 = value; MarkColumnModified("Circuit_Misc_27"); }
        }

        private string _Circuit_Misc_28;
        [Column("Circuit_Misc_28")]
        public string Circuit_Misc_28
        {
            get { return _Circuit_Misc_28; }
            set { _Circuit_Misc_28 = value; MarkColumnModified("Circuit_Misc_28"); }
        }

        private string _Circuit_Misc_29;
        [Column("Circuit_Misc_29")]
        public string Circuit_Misc_29
        {
            get { return _Circuit_Misc_29; }
            set { _Circuit_Misc_29 = value; MarkColumnModified("Circuit_Misc_29"); }
        }

        private string _Circuit_Misc_30;
        [Column("Circuit_Misc_30")]
        public string Circuit_Misc_30
        {
            get { return _Circuit_Misc_30; }
            set { _Circuit_Misc_30 = value; MarkColumnModified("Circuit_Misc_30"); }
        }

        /// <summary>
        /// Each Circuit_Misc setter reports only its own column, so changing several of them
        /// produces one MarkColumnModified call per assignment.
        /// </summary>
        private string _Circuit_Misc_31;
        [Column("Circuit_Misc_31")]
        public string Circuit_Misc_31
        {
            get { return _Circuit_Misc_31; }
            set { _Circuit_Misc_31 = value; MarkColumnModified("Circuit_Misc_31"); }
        }

        private string _Circuit_Misc_32;
        [Column("Circuit_Misc_32")]
        public string Circuit_Misc_32
        {
            get { return _Circuit_Misc_32; }
            set { _Circuit_Misc_32 = value; MarkColumnModified("Circuit_Misc_32"); }
        }

        private string _Circuit_Misc_33;
        [Column("Circuit_Misc_33")]
        public string Circuit_Misc_33
        {
            get { return _Circuit_Misc_33; }
            set { _Circuit_Misc_33 = value; MarkColumnModified("Circuit_Misc_33"); }
        }

        private string _Circuit_Misc_34;
        [Column("Circuit_Misc_34")]
        public string Circuit_Misc_34
        {
            get { return _Circuit_Misc_34; }
            set { _Circuit_Misc_34 = value; MarkColumnModified("Circuit_Misc_34"); }
        }

        private string _Circuit_Misc_35;
        [Column("Circuit_Misc_35")]
        public string Circuit_Misc_35
        {
            get { return _Circuit_Misc_35; }
            set { _Circuit_Misc_35 = value; MarkColumnModified("Circuit_Misc_35"); }
        }

        private string _Circuit_Misc_36;
        [Column("Circuit_Misc_36")]
        public string Circuit_Misc_36
        {
            get { return _Circuit_Misc_36; }
            set { _Circuit_Misc_36 = value; MarkColumnModified("Circuit_Misc_36"); }
        }

        private string _Circuit_Misc_37;
        [Column("Circuit_Misc_37")]
        public string Circuit_Misc_37
        {
            get { return _Circuit_Misc_37; }
            set { _Circuit_Misc_37 = value; MarkColumnModified("Circuit_Misc_37"); }
        }

        private string _Circuit_Misc_38;
        [Column("Circuit_Misc_38")]
        public string Circuit_Misc_38
        {
            get { return _Circuit_Misc_38; }
            set { _Circuit_Misc_38 = value; MarkColumnModified("Circuit_Misc_38"); }
        }

        private string _Circuit_Misc_39;
        [Column("Circuit_Misc_39")]
        public string Circuit_Misc_39
        {
            get { return _Circuit_Misc_39; }
            set { _Circuit_Misc_39 = value; MarkColumnModified("Circuit_Misc_39"); }
        }

        /// <summary>
        /// Circuit_Misc_40 is the last mapped column. Adding a column means adding a field, a
        /// property with a Column attribute, and a setter that marks the same name, in the pattern
        /// used above.
        /// </summary>
        private string _Circuit_Misc_40;
        [Column("Circuit_Misc_40")]
        public string Circuit_Misc_40
        {
            get { return _Circuit_Misc_40; }
            set { _Circuit_Misc_40 = value; MarkColumnModified("Circuit_Misc_40"); }
        }
    }
}
