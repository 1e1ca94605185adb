/*
 * Maps one row of the BulkImportCircuit table onto a mutable object for the NPoco-style mapper.
 * The row holds circuit attributes, forty free-text misc columns, location fields, and repeated
 * blocks of cross-connect text (a by-position block, a from block, a to block and ten numbered
 * blocks). A second group of segment columns follows. Each property wraps a private field, and its
 * setter stores the value and then reports the [Column] name to the inherited MarkColumnModified.
 * The constructor only assigns a fresh GUID key. No parsing, validation or checks between columns
 * happen in this class, so any value the property type allows is accepted as given.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The class has the same mapping setup as the other bulk-import rows: a named table, a GUID
    /// key the database does not generate (AutoIncrement = false) and ExplicitColumns. Under
    /// ExplicitColumns only properties with [Column] are mapped, and their unattributed backing
    /// fields are ignored. For serializers that honour [Serializable] by copying fields, such as
    /// BinaryFormatter, the backing fields are written, and restoring them does not call the
    /// setters or MarkColumnModified.
    /// </summary>
    [Serializable]
    [TableName("BulkImportCircuit")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BulkImportCircuit : CairsDBRecord<BulkImportCircuit>
    {
        public BulkImportCircuit()
        {
            // Guid.NewGuid supplies the key value, because the database does not generate one
            // (AutoIncrement = false). The value is assigned through the setter, so GUID is
            // already reported as modified after construction. No other setter runs here, so every
            // other property holds its type's default (null, or 0 for Import_Status) and has not
            // been reported.
            GUID = Guid.NewGuid();
        }

        /// <summary>
        /// This is the primary key column. Assigning it after construction replaces the generated
        /// value and is reported like any other change.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // Every setter in this class has the same two steps: store the field, then call
            // MarkColumnModified with the literal that matches its [Column] name. Keep the two
            // strings identical when renaming. No setter compares old and new values, so assigning
            // the same value again is still reported.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Import_Status is a non-nullable byte, limited to 0 to 255. On a new instance it reads 0
        /// without having been reported as modified.
        /// </summary>
        private byte _Import_Status;
        [Column("Import_Status")]
        public byte Import_Status
        {
            get { return _Import_Status; }
            set { _Import_Status = value; MarkColumnModified("Import_Status"); }
        }

        /// <summary>
        /// Import_Process_Notes is a separate column from Notes further down. Writing one does not
        /// touch the other.
        /// </summary>
        private string _Import_Process_Notes;
        [Column("Import_Process_Notes")]
        public string Import_Process_Notes
        {
            get { return _Import_Process_Notes; }
            set { _Import_Process_Notes = value; MarkColumnModified("Import_Process_Notes"); }
        }

        /// <summary>
        /// Circuit_Name is a plain string that is stored exactly as given. Any trimming or case
        /// changes would have to happen before assignment.
        /// </summary>
        private string _Circuit_Name;
        [Column("Circuit_Name")]
        public string Circuit_Name
        {
            get { return _Circuit_Name; }
            set { _Circuit_Name = value; MarkColumnModified("Circuit_Name"); }
        }

        /// <summary>
        /// CircuitTypeGUID is a nullable Guid, so a null here means no value was supplied.
        /// </summary>
        private System.Guid? _CircuitTypeGUID;
        [Column("CircuitTypeGUID")]
        public System.Guid? CircuitTypeGUID
        {
            get { return _CircuitTypeGUID; }
            set { _CircuitTypeGUID = value; MarkColumnModified("CircuitTypeGUID"); }
        }

        private string _Circuit_Description;
        [Column("Circuit_Description")]
        public string Circuit_Description
        {
            get { return _Circuit_Description; }
            set { _Circuit_Description = value; MarkColumnModified("Circuit_Description"); }
        }

        /// <summary>
        /// Default_Needed_Paths is a nullable short, so it holds either null or a whole number from
        /// -32768 to 32767. A value outside that range cannot be stored in this property.
        /// </summary>
        private short? _Default_Needed_Paths;
        [Column("Default_Needed_Paths")]
        public short? Default_Needed_Paths
        {
            get { return _Default_Needed_Paths; }
            set { _Default_Needed_Paths = value; MarkColumnModified("Default_Needed_Paths"); }
        }

        /// <summary>
        /// Trouble_Restoration_Priority is stored as text, not as a number. If values are ever
        /// ordered as strings, "10" sorts before "2".
        /// </summary>
        private string _Trouble_Restoration_Priority;
        [Column("Trouble_Restoration_Priority")]
        public string Trouble_Restoration_Priority
        {
            get { return _Trouble_Restoration_Priority; }
            set { _Trouble_Restoration_Priority = value; MarkColumnModified("Trouble_Restoration_Priority"); }
        }

        /// <summary>
        /// Bandwidth is free text. A value such as "1.5 Mbps" is kept verbatim, and this class does
        /// not convert units or parse numbers.
        /// </summary>
        private string _Bandwidth;
        [Column("Bandwidth")]
        public string Bandwidth
        {
            get { return _Bandwidth; }
            set { _Bandwidth = value; MarkColumnModified("Bandwidth"); }
        }

        /// <summary>
        /// Official is a three-state value: true, false or null. Null is distinct from false, so
        /// code that reads it must handle all three cases.
        /// </summary>
        private bool? _Official;
        [Column("Official")]
        public bool? Official
        {
            get { return _Official; }
            set { _Official = value; MarkColumnModified("Official"); }
        }

        /// <summary>
        /// Circuit_Misc_1 through Circuit_Misc_40 are forty string columns that all follow the same
        /// pattern, and this class treats them identically. Their meaning is not fixed by any code
        /// here.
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

        /// <summary>
        /// Circuit_Misc_20 is the midpoint of the forty misc columns. Its setter follows the same
        /// store-then-report pattern as the rest.
        /// </summary>
        private string _Circuit_Misc_20;
        [Column("Circuit_Misc_20")]
        public string Circuit_Misc_20
        {
            get { return _Circuit_Misc_20; }
            set { _Circuit_Misc_20 = value; MarkColumnModified("Circuit_Misc_20"); }
        }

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
        /// Circuit_Misc_40 is the last misc column. A forty-first column would need its own backing
        /// field, [Column] attribute and matching MarkColumnModified literal, because nothing
        /// generates these members.
        /// </summary>
        private string _Circuit_Misc_40;
        [Column("Circuit_Misc_40")]
        public string Circuit_Misc_40
        {
            get { return _Circuit_Misc_40; }
            set { _Circuit_Misc_40 = value; MarkColumnModified("Circuit_Misc_40"); }
        }

        /// <summary>
        /// Notes is a general string column, kept apart from Import_Process_Notes.
        /// </summary>
        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }

        /// <summary>
        /// SiteGUID, OrganizationGUID, SubscriberGUID, CustomerCodeGUID and AccountGUID are all
        /// nullable Guids and are set independently. This class does not check that they belong
        /// together.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private System.Guid? _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid? CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }

        private System.Guid? _AccountGUID;
        [Column("AccountGUID")]
        public System.Guid? AccountGUID
        {
            get { return _AccountGUID; }
            set { _AccountGUID = value; MarkColumnModified("AccountGUID"); }
        }

        /// <summary>
        /// Billing_Start_Date and Billing_End_Date are independent nullable dates. This class
        /// applies no ordering between them and no time zone or Kind conversion.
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
        /// BuildingGUID is a nullable Guid, while every Cross_*_Building column below is a string.
        /// The cross-connect blocks therefore carry building text as given, not this key.
        /// </summary>
        private System.Guid? _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        /// <summary>
        /// Floor, Room and Jack are plain strings. Values like "02" or "B-1" keep their exact text,
        /// including leading zeros.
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

        private string _Jack;
        [Column("Jack")]
        public string Jack
        {
            get { return _Jack; }
            set { _Jack = value; MarkColumnModified("Jack"); }
        }

        /// <summary>
        /// Network_Device_Identifier is free text, paired with the integer Network_Device_Port that
        /// follows.
        /// </summary>
        private string _Network_Device_Identifier;
        [Column("Network_Device_Identifier")]
        public string Network_Device_Identifier
        {
            get { return _Network_Device_Identifier; }
            set { _Network_Device_Identifier = value; MarkColumnModified("Network_Device_Identifier"); }
        }

        /// <summary>
        /// Network_Device_Port is a nullable int, so it accepts any 32-bit value or null. No
        /// port-range limit is applied in this class; 0 and negative numbers are stored as given.
        /// </summary>
        private int? _Network_Device_Port;
        [Column("Network_Device_Port")]
        public int? Network_Device_Port
        {
            get { return _Network_Device_Port; }
            set { _Network_Device_Port = value; MarkColumnModified("Network_Device_Port"); }
        }

        /// <summary>
        /// Terminal_Position is a nullable int, whereas the Cross_*_Terminal columns are strings. A
        /// numeric position set here has no link to that text in this class.
        /// </summary>
        private int? _Terminal_Position;
        [Column("Terminal_Position")]
        public int? Terminal_Position
        {
            get { return _Terminal_Position; }
            set { _Terminal_Position = value; MarkColumnModified("Terminal_Position"); }
        }

        /// <summary>
        /// Path_Position is a nullable int. Its string counterpart in the by-position block,
        /// Cross_By_Position_Path, holds text instead.
        /// </summary>
        private int? _Path_Position;
        [Column("Path_Position")]
        public int? Path_Position
        {
            get { return _Path_Position; }
            set { _Path_Position = value; MarkColumnModified("Path_Position"); }
        }

        /// <summary>
        /// The by-position block has five string columns: building, terminal, connection group, a
        /// single path, and a path-usage column. Unlike the other blocks, it has no numbered paths.
        /// </summary>
        private string _Cross_By_Position_Building;
        [Column("Cross_By_Position_Building")]
        public string Cross_By_Position_Building
        {
            get { return _Cross_By_Position_Building; }
            set { _Cross_By_Position_Building = value; MarkColumnModified("Cross_By_Position_Building"); }
        }

        private string _Cross_By_Position_Terminal;
        [Column("Cross_By_Position_Terminal")]
        public string Cross_By_Position_Terminal
        {
            get { return _Cross_By_Position_Terminal; }
            set { _Cross_By_Position_Terminal = value; MarkColumnModified("Cross_By_Position_Terminal"); }
        }

        private string _Cross_By_Position_Connection_Group;
        [Column("Cross_By_Position_Connection_Group")]
        public string Cross_By_Position_Connection_Group
        {
            get { return _Cross_By_Position_Connection_Group; }
            set { _Cross_By_Position_Connection_Group = value; MarkColumnModified("Cross_By_Position_Connection_Group"); }
        }

        private string _Cross_By_Position_Path;
        [Column("Cross_By_Position_Path")]
        public string Cross_By_Position_Path
        {
            get { return _Cross_By_Position_Path; }
            set { _Cross_By_Position_Path = value; MarkColumnModified("Cross_By_Position_Path"); }
        }

        private string _Cross_By_Position_Path_Usage;
        [Column("Cross_By_Position_Path_Usage")]
        public string Cross_By_Position_Path_Usage
        {
            get { return _Cross_By_Position_Path_Usage; }
            set { _Cross_By_Position_Path_Usage = value; MarkColumnModified("Cross_By_Position_Path_Usage"); }
        }

        /// <summary>
        /// The "from" block has seven string columns: building, terminal, connection group and four
        /// numbered paths. The "to" block and each of the ten numbered blocks below repeat the same
        /// layout.
        /// </summary>
        private string _Cross_From_Building;
        [Column("Cross_From_Building")]
        public string Cross_From_Building
        {
            get { return _Cross_From_Building; }
            set { _Cross_From_Building = value; MarkColumnModified("Cross_From_Building"); }
        }

        private string _Cross_From_Terminal;
        [Column("Cross_From_Terminal")]
        public string Cross_From_Terminal
        {
            get { return _Cross_From_Terminal; }
            set { _Cross_From_Terminal = value; MarkColumnModified("Cross_From_Terminal"); }
        }

        private string _Cross_From_Connection_Group;
        [Column("Cross_From_Connection_Group")]
        public string Cross_From_Connection_Group
        {
            get { return _Cross_From_Connection_Group; }
            set { _Cross_From_Connection_Group = value; MarkColumnModified("Cross_From_Connection_Group"); }
        }

        /// <summary>
        /// Cross_From_Path_1 through Cross_From_Path_4 are independent strings. Filling Path_3
        /// without Path_1 is accepted, because nothing here checks the order.
        /// </summary>
        private string _Cross_From_Path_1;
        [Column("Cross_From_Path_1")]
        public string Cross_From_Path_1
        {
            get { return _Cross_From_Path_1; }
            set { _Cross_From_Path_1 = value; MarkColumnModified("Cross_From_Path_1"); }
        }

        private string _Cross_From_Path_2;
        [Column("Cross_From_Path_2")]
        public string Cross_From_Path_2
        {
            get { return _Cross_From_Path_2; }
            set { _Cross_From_Path_2 = value; MarkColumnModified("Cross_From_Path_2"); }
        }

        private string _Cross_From_Path_3;
        [Column("Cross_From_Path_3")]
        public string Cross_From_Path_3
        {
            get { return _Cross_From_Path_3; }
            set { _Cross_From_Path_3 = value; MarkColumnModified("Cross_From_Path_3"); }
        }

        private string _Cross_From_Path_4;
        [Column("Cross_From_Path_4")]
        public string Cross_From_Path_4
        {
            get { return _Cross_From_Path_4; }
            set { _Cross_From_Path_4 = value; MarkColumnModified("Cross_From_Path_4"); }
        }

        /// <summary>
        /// The "to" block mirrors the "from" block column for column, with building, terminal,
        /// connection group and paths 1 to 4, all stored as text.
        /// </summary>
        private string _Cross_To_Building;
        [Column("Cross_To_Building")]
        public string Cross_To_Building
        {
            get { return _Cross_To_Building; }
            set { _Cross_To_Building = value; MarkColumnModified("Cross_To_Building"); }
        }

        private string _Cross_To_Terminal;
        [Column("Cross_To_Terminal")]
        public string Cross_To_Terminal
        {
            get { return _Cross_To_Terminal; }
            set { _Cross_To_Terminal = value; MarkColumnModified("Cross_To_Terminal"); }
        }

        private string _Cross_To_Connection_Group;
        [Column("Cross_To_Connection_Group")]
        public string Cross_To_Connection_Group
        {
            get { return _Cross_To_Connection_Group; }
            set { _Cross_To_Connection_Group = value; MarkColumnModified("Cross_To_Connection_Group"); }
        }

        private string _Cross_To_Path_1;
        [Column("Cross_To_Path_1")]
        public string Cross_To_Path_1
        {
            get { return _Cross_To_Path_1; }
            set { _Cross_To_Path_1 = value; MarkColumnModified("Cross_To_Path_1"); }
        }

        private string _Cross_To_Path_2;
        [Column("Cross_To_Path_2")]
        public string Cross_To_Path_2
        {
            get { return _Cross_To_Path_2; }
            set { _Cross_To_Path_2 = value; MarkColumnModified("Cross_To_Path_2"); }
        }

        private string _Cross_To_Path_3;
        [Column("Cross_To_Path_3")]
        public string Cross_To_Path_3
        {
            get { return _Cross_To_Path_3; }
            set { _Cross_To_Path_3 = value; MarkColumnModified("Cross_To_Path_3"); }
        }

        private string _Cross_To_Path_4;
        [Column("Cross_To_Path_4")]
        public string Cross_To_Path_4
        {
            get { return _Cross_To_Path_4; }
            set { _Cross_To_Path_4 = value; MarkColumnModified("Cross_To_Path_4"); }
        }

        /// <summary>
        /// This starts numbered block 1 of 10. Each block N has Cross_Building_N, Cross_Terminal_N,
        /// Cross_Connection_Group_N and Cross_Group_N_Path_1 through _4, so the ten blocks add up
        /// to 70 string columns.
        /// </summary>
        private string _Cross_Building_1;
        [Column("Cross_Building_1")]
        public string Cross_Building_1
        {
            get { return _Cross_Building_1; }
            set { _Cross_Building_1 = value; MarkColumnModified("Cross_Building_1"); }
        }

        private string _Cross_Terminal_1;
        [Column("Cross_Terminal_1")]
        public string Cross_Terminal_1
        {
            get { return _Cross_Terminal_1; }
            set { _Cross_Terminal_1 = value; MarkColumnModified("Cross_Terminal_1"); }
        }

        private string _Cross_Connection_Group_1;
        [Column("Cross_Connection_Group_1")]
        public string Cross_Connection_Group_1
        {
            get { return _Cross_Connection_Group_1; }
            set { _Cross_Connection_Group_1 = value; MarkColumnModified("Cross_Connection_Group_1"); }
        }

        /// <summary>
        /// The path names put the block number first and the path number second.
        /// Cross_Group_1_Path_2 is block 1, path 2, and Cross_Group_2_Path_1 is block 2, path 1.
        /// </summary>
        private string _Cross_Group_1_Path_1;
        [Column("Cross_Group_1_Path_1")]
        public string Cross_Group_1_Path_1
        {
            get { return _Cross_Group_1_Path_1; }
            set { _Cross_Group_1_Path_1 = value; MarkColumnModified("Cross_Group_1_Path_1"); }
        }

        private string _Cross_Group_1_Path_2;
        [Column("Cross_Group_1_Path_2")]
        public string Cross_Group_1_Path_2
        {
            get { return _Cross_Group_1_Path_2; }
            set { _Cross_Group_1_Path_2 = value; MarkColumnModified("Cross_Group_1_Path_2"); }
        }

        private string _Cross_Group_1_Path_3;
        [Column("Cross_Group_1_Path_3")]
        public string Cross_Group_1_Path_3
        {
            get { return _Cross_Group_1_Path_3; }
            set { _Cross_Group_1_Path_3 = value; MarkColumnModified("Cross_Group_1_Path_3"); }
        }

        private string _Cross_Group_1_Path_4;
        [Column("Cross_Group_1_Path_4")]
        public string Cross_Group_1_Path_4
        {
            get { return _Cross_Group_1_Path_4; }
            set { _Cross_Group_1_Path_4 = value; MarkColumnModified("Cross_Group_1_Path_4"); }
        }

        /// <summary>
        /// Numbered block 2 has the same seven columns as block 1, with 2 in each name.
        /// </summary>
        private string _Cross_Building_2;
        [Column("Cross_Building_2")]
        public string Cross_Building_2
        {
            get { return _Cross_Building_2; }
            set { _Cross_Building_2 = value; MarkColumnModified("Cross_Building_2"); }
        }

        private string _Cross_Terminal_2;
        [Column("Cross_Terminal_2")]
        public string Cross_Terminal_2
        {
            get { return _Cross_Terminal_2; }
            set { _Cross_Terminal_2 = value; MarkColumnModified("Cross_Terminal_2"); }
        }

        private string _Cross_Connection_Group_2;
        [Column("Cross_Connection_Group_2")]
        public string Cross_Connection_Group_2
        {
            get { return _Cross_Connection_Group_2; }
            set { _Cross_Connection_Group_2 = value; MarkColumnModified("Cross_Connection_Group_2"); }
        }

        private string _Cross_Group_2_Path_1;
        [Column("Cross_Group_2_Path_1")]
        public string Cross_Group_2_Path_1
        {
            get { return _Cross_Group_2_Path_1; }
            set { _Cross_Group_2_Path_1 = value; MarkColumnModified("Cross_Group_2_Path_1"); }
        }

        private string _Cross_Group_2_Path_2;
        [Column("Cross_Group_2_Path_2")]
        public string Cross_Group_2_Path_2
        {
            get { return _Cross_Group_2_Path_2; }
            set { _Cross_Group_2_Path_2 = value; MarkColumnModified("Cross_Group_2_Path_2"); }
        }

        private string _Cross_Group_2_Path_3;
        [Column("Cross_Group_2_Path_3")]
        public string Cross_Group_2_Path_3
        {
            get { return _Cross_Group_2_Path_3; }
            set { _Cross_Group_2_Path_3 = value; MarkColumnModified("Cross_Group_2_Path_3"); }
        }

        private string _Cross_Group_2_Path_4;
        [Column("Cross_Group_2_Path_4")]
        public string Cross_Group_2_Path_4
        {
            get { return _Cross_Group_2_Path_4; }
            set { _Cross_Group_2_Path_4 = value; MarkColumnModified("Cross_Group_2_Path_4"); }
        }

        private string _Cross_Building_3;
        [Column("Cross_Building_3")]
        public string Cross_Building_3
        {
            get { return _Cross_Building_3; }
            set { _Cross_Building_3 = value; MarkColumnModified("Cross_Building_3"); }
        }

        private string _Cross_Terminal_3;
        [Column("Cross_Terminal_3")]
        public string Cross_Terminal_3
        {
            get { return _Cross_Terminal_3; }
            set { _Cross_Terminal_3 = value; MarkColumnModified("Cross_Terminal_3"); }
        }

        private string _Cross_Connection_Group_3;
        [Column("Cross_Connection_Group_3")]
        public string Cross_Connection_Group_3
        {
            get { return _Cross_Connection_Group_3; }
            set { _Cross_Connection_Group_3 = value; MarkColumnModified("Cross_Connection_Group_3"); }
        }

        private string _Cross_Group_3_Path_1;
        [Column("Cross_Group_3_Path_1")]
        public string Cross_Group_3_Path_1
        {
            get { return _Cross_Group_3_Path_1; }
            set { _Cross_Group_3_Path_1 = value; MarkColumnModified("Cross_Group_3_Path_1"); }
        }

        private string _Cross_Group_3_Path_2;
        [Column("Cross_Group_3_Path_2")]
        public string Cross_Group_3_Path_2
        {
            get { return _Cross_Group_3_Path_2; }
            set { _Cross_Group_3_Path_2 = value; MarkColumnModified("Cross_Group_3_Path_2"); }
        }

        private string _Cross_Group_3_Path_3;
        [Column("Cross_Group_3_Path_3")]
        public string Cross_Group_3_Path_3
        {
            get { return _Cross_Group_3_Path_3; }
            set { _Cross_Group_3_Path_3 = value; MarkColumnModified("Cross_Group_3_Path_3"); }
        }

        private string _Cross_Group_3_Path_4;
        [Column("Cross_Group_3_Path_4")]
        public string Cross_Group_3_Path_4
        {
            get { return _Cross_Group_3_Path_4; }
            set { _Cross_Group_3_Path_4 = value; MarkColumnModified("Cross_Group_3_Path_4"); }
        }

        private string _Cross_Building_4;
        [Column("Cross_Building_4")]
        public string Cross_Building_4
        {
            get { return _Cross_Building_4; }
            set { _Cross_Building_4 = value; MarkColumnModified("Cross_Building_4"); }
        }

        private string _Cross_Terminal_4;
        [Column("Cross_Terminal_4")]
        public string Cross_Terminal_4
        {
            get { return _Cross_Terminal_4; }
            set { _Cross_Terminal_4 = value; MarkColumnModified("Cross_Terminal_4"); }
        }

        private string _Cross_Connection_Group_4;
        [Column("Cross_Connection_Group_4")]
        public string Cross_Connection_Group_4
        {
            get { return _Cross_Connection_Group_4; }
            set { _Cross_Connection_Group_4 = value; MarkColumnModified("Cross_Connection_Group_4"); }
        }

        private string _Cross_Group_4_Path_1;
        [Column("Cross_Group_4_Path_1")]
        public string Cross_Group_4_Path_1
        {
            get { return _Cross_Group_4_Path_1; }
            set { _Cross_Group_4_Path_1 = value; MarkColumnModified("Cross_Group_4_Path_1"); }
        }

        private string _Cross_Group_4_Path_2;
        [Column("Cross_Group_4_Path_2")]
        public string Cross_Group_4_Path_2
        {
            get { return _Cross_Group_4_Path_2; }
            set { _Cross_Group_4_Path_2 = value; MarkColumnModified("Cross_Group_4_Path_2"); }
        }

        private string _Cross_Group_4_Path_3;
        [Column("Cross_Group_4_Path_3")]
        public string Cross_Group_4_Path_3
        {
            get { return _Cross_Group_4_Path_3; }
            set { _Cross_Group_4_Path_3 = value; MarkColumnModified("Cross_Group_4_Path_3"); }
        }

        private string _Cross_Group_4_Path_4;
        [Column("Cross_Group_4_Path_4")]
        public string Cross_Group_4_Path_4
        {
            get { return _Cross_Group_4_Path_4; }
            set { _Cross_Group_4_Path_4 = value; MarkColumnModified("Cross_Group_4_Path_4"); }
        }

        /// <summary>
        /// Numbered block 5 is the midpoint of the ten repeated blocks and has the same
        /// seven-column layout.
        /// </summary>
        private string _Cross_Building_5;
        [Column("Cross_Building_5")]
        public string Cross_Building_5
        {
            get { return _Cross_Building_5; }
            set { _Cross_Building_5 = value; MarkColumnModified("Cross_Building_5"); }
        }

        private string _Cross_Terminal_5;
        [Column("Cross_Terminal_5")]
        public string Cross_Terminal_5
        {
            get { return _Cross_Terminal_5; }
            set { _Cross_Terminal_5 = value; MarkColumnModified("Cross_Terminal_5"); }
        }

        private string _Cross_Connection_Group_5;
        [Column("Cross_Connection_Group_5")]
        public string Cross_Connection_Group_5
        {
            get { return _Cross_Connection_Group_5; }
            set { _Cross_Connection_Group_5 = value; MarkColumnModified("Cross_Connection_Group_5"); }
        }

        private string _Cross_Group_5_Path_1;
        [Column("Cross_Group_5_Path_1")]
        public string Cross_Group_5_Path_1
        {
            get { return _Cross_Group_5_Path_1; }
            set { _Cross_Group_5_Path_1 = value; MarkColumnModified("Cross_Group_5_Path_1"); }
        }

        private string _Cross_Group_5_Path_2;
        [Column("Cross_Group_5_Path_2")]
        public string Cross_Group_5_Path_2
        {
            get { return _Cross_Group_5_Path_2; }
            set { _Cross_Group_5_Path_2 = value; MarkColumnModified("Cross_Group_5_Path_2"); }
        }

        private string _Cross_Group_5_Path_3;
        [Column("Cross_Group_5_Path_3")]
        public string Cross_Group_5_Path_3
        {
            get { return _Cross_Group_5_Path_3; }
            set { _Cross_Group_5_Path_3 = value; MarkColumnModified("Cross_Group_5_Path_3"); }
        }

        private string _Cross_Group_5_Path_4;
        [Column("Cross_Group_5_Path_4")]
        public string Cross_Group_5_Path_4
        {
            get { return _Cross_Group_5_Path_4; }
            set { _Cross_Group_5_Path_4 = value; MarkColumnModified("Cross_Group_5_Path_4"); }
        }

        private string _Cross_Building_6;
        [Column("Cross_Building_6")]
        public string Cross_Building_6
        {
            get { return _Cross_Building_6; }
            set { _Cross_Building_6 = value; MarkColumnModified("Cross_Building_6"); }
        }

        private string _Cross_Terminal_6;
        [Column("Cross_Terminal_6")]
        public string Cross_Terminal_6
        {
            get { return _Cross_Terminal_6; }
            set { _Cross_Terminal_6 = value; MarkColumnModified("Cross_Terminal_6"); }
        }

        private string _Cross_Connection_Group_6;
        [Column("Cross_Connection_Group_6")]
        public string Cross_Connection_Group_6
        {
            get { return _Cross_Connection_Group_6; }
            set { _Cross_Connection_Group_6 = value; MarkColumnModified("Cross_Connection_Group_6"); }
        }

        private string _Cross_Group_6_Path_1;
        [Column("Cross_Group_6_Path_1")]
        public string Cross_Group_6_Path_1
        {
            get { return _Cross_Group_6_Path_1; }
            set { _Cross_Group_6_Path_1 = value; MarkColumnModified("Cross_Group_6_Path_1"); }
        }

        private string _Cross_Group_6_Path_2;
        [Column("Cross_Group_6_Path_2")]
        public string Cross_Group_6_Path_2
        {
            get { return _Cross_Group_6_Path_2; }
            set { _Cross_Group_6_Path_2 = value; MarkColumnModified("Cross_Group_6_Path_2"); }
        }

        private string _Cross_Group_6_Path_3;
        [Column("Cross_Group_6_Path_3")]
        public string Cross_Group_6_Path_3
        {
            get { return _Cross_Group_6_Path_3; }
            set { _Cross_Group_6_Path_3 = value; MarkColumnModified("Cross_Group_6_Path_3"); }
        }

        private string _Cross_Group_6_Path_4;
        [Column("Cross_Group_6_Path_4")]
        public string Cross_Group_6_Path_4
        {
            get { return _Cross_Group_6_Path_4; }
            set { _Cross_Group_6_Path_4 = value; MarkColumnModified("Cross_Group_6_Path_4"); }
        }

        private string _Cross_Building_7;
        [Column("Cross_Building_7")]
        public string Cross_Building_7
        {
            get { return _Cross_Building_7; }
            set { _Cross_Building_7 = value; MarkColumnModified("Cross_Building_7"); }
        }

        private string _Cross_Terminal_7;
        [Column("Cross_Terminal_7")]
        public string Cross_Terminal_7
        {
            get { return _Cross_Terminal_7; }
            set { _Cross_Terminal_7 = value; MarkColumnModified("Cross_Terminal_7"); }
        }

        private string _Cross_Connection_Group_7;
        [Column("Cross_Connection_Group_7")]
        public string Cross_Connection_Group_7
        {
            get { return _Cross_Connection_Group_7; }
            set { _Cross_Connection_Group_7 = value; MarkColumnModified("Cross_Connection_Group_7"); }
        }

        private string _Cross_Group_7_Path_1;
        [Column("Cross_Group_7_Path_1")]
        public string Cross_Group_7_Path_1
        {
            get { return _Cross_Group_7_Path_1; }
            set { _Cross_Group_7_Path_1 = value; MarkColumnModified("Cross_Group_7_Path_1"); }
        }

        private string _Cross_Group_7_Path_2;
        [Column("Cross_Group_7_Path_2")]
        public string Cross_Group_7_Path_2
        {
            get { return _Cross_Group_7_Path_2; }
            set { _Cross_Group_7_Path_2 = value; MarkColumnModified("Cross_Group_7_Path_2"); }
        }

        private string _Cross_Group_7_Path_3;
        [Column("Cross_Group_7_Path_3")]
        public string Cross_Group_7_Path_3
        {
            get { return _Cross_Group_7_Path_3; }
            set { _Cross_Group_7_Path_3 = value; MarkColumnModified("Cross_Group_7_Path_3"); }
        }

        private string _Cross_Group_7_Path_4;
        [Column("Cross_Group_7_Path_4")]
        public string Cross_Group_7_Path_4
        {
            get { return _Cross_Group_7_Path_4; }
            set { _Cross_Group_7_Path_4 = value; MarkColumnModified("Cross_Group_7_Path_4"); }
        }

        /// <summary>
        /// Numbered block 8 is unchanged in layout. As in every block, the building and terminal
        /// here are text, not keys.
        /// </summary>
        private string _Cross_Building_8;
        [Column("Cross_Building_8")]
        public string Cross_Building_8
        {
            get { return _Cross_Building_8; }
            set { _Cross_Building_8 = value; MarkColumnModified("Cross_Building_8"); }
        }

        private string _Cross_Terminal_8;
        [Column("Cross_Terminal_8")]
        public string Cross_Terminal_8
        {
            get { return _Cross_Terminal_8; }
            set { _Cross_Terminal_8 = value; MarkColumnModified("Cross_Terminal_8"); }
        }

        private string _Cross_Connection_Group_8;
        [Column("Cross_Connection_Group_8")]
        public string Cross_Connection_Group_8
        {
            get { return _Cross_Connection_Group_8; }
            set { _Cross_Connection_Group_8 = value; MarkColumnModified("Cross_Connection_Group_8"); }
        }

        private string _Cross_Group_8_Path_1;
        [Column("Cross_Group_8_Path_1")]
        public string Cross_Group_8_Path_1
        {
            get { return _Cross_Group_8_Path_1; }
            set { _Cross_Group_8_Path_1 = value; MarkColumnModified("Cross_Group_8_Path_1"); }
        }

        private string _Cross_Group_8_Path_2;
        [Column("Cross_Group_8_Path_2")]
        public string Cross_Group_8_Path_2
        {
            get { return _Cross_Group_8_Path_2; }
            set { _Cross_Group_8_Path_2 = value; MarkColumnModified("Cross_Group_8_Path_2"); }
        }

        private string _Cross_Group_8_Path_3;
        [Column("Cross_Group_8_Path_3")]
        public string Cross_Group_8_Path_3
        {
            get { return _Cross_Group_8_Path_3; }
            set { _Cross_Group_8_Path_3 = value; MarkColumnModified("Cross_Group_8_Path_3"); }
        }

        private string _Cross_Group_8_Path_4;
        [Column("Cross_Group_8_Path_4")]
        public string Cross_Group_8_Path_4
        {
            get { return _Cross_Group_8_Path_4; }
            set { _Cross_Group_8_Path_4 = value; MarkColumnModified("Cross_Group_8_Path_4"); }
        }

        private string _Cross_Building_9;
        [Column("Cross_Building_9")]
        public string Cross_Building_9
        {
            get { return _Cross_Building_9; }
            set { _Cross_Building_9 = value; MarkColumnModified("Cross_Building_9"); }
        }

        private string _Cross_Terminal_9;
        [Column("Cross_Terminal_9")]
        public string Cross_Terminal_9
        {
            get { return _Cross_Terminal_9; }
            set { _Cross_Terminal_9 = value; MarkColumnModified("Cross_Terminal_9"); }
        }

        private string _Cross_Connection_Group_9;
        [Column("Cross_Connection_Group_9")]
        public string Cross_Connection_Group_9
        {
            get { return _Cross_Connection_Group_9; }
            set { _Cross_Connection_Group_9 = value; MarkColumnModified("Cross_Connection_Group_9"); }
        }

        private string _Cross_Group_9_Path_1;
        [Column("Cross_Group_9_Path_1")]
        public string Cross_Group_9_Path_1
        {
            get { return _Cross_Group_9_Path_1; }
            set { _Cross_Group_9_Path_1 = value; MarkColumnModified("Cross_Group_9_Path_1"); }
        }

        private string _Cross_Group_9_Path_2;
        [Column("Cross_Group_9_Path_2")]
        public string Cross_Group_9_Path_2
        {
            get { return _Cross_Group_9_Path_2; }
            set { _Cross_Group_9_Path_2 = value; MarkColumnModified("Cross_Group_9_Path_2"); }
        }

        private string _Cross_Group_9_Path_3;
        [Column("Cross_Group_9_Path_3")]
        public string Cross_Group_9_Path_3
        {
            get { return _Cross_Group_9_Path_3; }
            set { _Cross_Group_9_Path_3 = value; MarkColumnModified("Cross_Group_9_Path_3"); }
        }

        private string _Cross_Group_9_Path_4;
        [Column("Cross_Group_9_Path_4")]
        public string Cross_Group_9_Path_4
        {
            get { return _Cross_Group_9_Path_4; }
            set { _Cross_Group_9_Path_4 = value; MarkColumnModified("Cross_Group_9_Path_4"); }
        }

        /// <summary>
        /// Numbered block 10 is the last one. An eleventh block would need seven new properties,
        /// each with a field, a [Column] attribute and a matching MarkColumnModified literal.
        /// </summary>
        private string _Cross_Building_10;
        [Column("Cross_Building_10")]
        public string Cross_Building_10
        {
            get { return _Cross_Building_10; }
            set { _Cross_Building_10 = value; MarkColumnModified("Cross_Building_10"); }
        }

        private string _Cross_Terminal_10;
        [Column("Cross_Terminal_10")]
        public string Cross_Terminal_10
        {
            get { return _Cross_Terminal_10; }
            set { _Cross_Terminal_10 = value; MarkColumnModified("Cross_Terminal_10"); }
        }

        private string _Cross_Connection_Group_10;
        [Column("Cross_Connection_Group_10")]
        public string Cross_Connection_Group_10
        {
            get { return _Cross_Connection_Group_10; }
            set { _Cross_Connection_Group_10 = value; MarkColumnModified("Cross_Connection_Group_10"); }
        }

        private string _Cross_Group_10_Path_1;
        [Column("Cross_Group_10_Path_1")]
        public string Cross_Group_10_Path_1
        {
            get { return _Cross_Group_10_Path_1; }
            set { _Cross_Group_10_Path_1 = value; MarkColumnModified("Cross_Group_10_Path_1"); }
        }

        private string _Cross_Group_10_Path_2;
        [Column("Cross_Group_10_Path_2")]
        public string Cross_Group_10_Path_2
        {
            get { return _Cross_Group_10_Path_2; }
            set { _Cross_Group_10_Path_2 = value; MarkColumnModified("Cross_Group_10_Path_2"); }
        }

        private string _Cross_Group_10_Path_3;
        [Column("Cross_Group_10_Path_3")]
        public string Cross_Group_10_Path_3
        {
            get { return _Cross_Group_10_Path_3; }
            set { _Cross_Group_10_Path_3 = value; MarkColumnModified("Cross_Group_10_Path_3"); }
        }

        /// <summary>
        /// Cross_Group_10_Path_4 is the final cross-connect column. After it come the segment
        /// columns.
        /// </summary>
        private string _Cross_Group_10_Path_4;
        [Column("Cross_Group_10_Path_4")]
        public string Cross_Group_10_Path_4
        {
            get { return _Cross_Group_10_Path_4; }
            set { _Cross_Group_10_Path_4 = value; MarkColumnModified("Cross_Group_10_Path_4"); }
        }

        /// <summary>
        /// Segment_Number is a nullable short, so it holds either null or a whole number from
        /// -32768 to 32767.
        /// </summary>
        private short? _Segment_Number;
        [Column("Segment_Number")]
        public short? Segment_Number
        {
            get { return _Segment_Number; }
            set { _Segment_Number = value; MarkColumnModified("Segment_Number"); }
        }

        /// <summary>
        /// Local_Circuit_ID is stored as a string, so identifiers with letters, dashes or leading
        /// zeros are kept exactly as given.
        /// </summary>
        private string _Local_Circuit_ID;
        [Column("Local_Circuit_ID")]
        public string Local_Circuit_ID
        {
            get { return _Local_Circuit_ID; }
            set { _Local_Circuit_ID = value; MarkColumnModified("Local_Circuit_ID"); }
        }

        /// <summary>
        /// Segment_Description is free text for the segment. It is separate from
        /// Circuit_Description near the top of the class.
        /// </summary>
        private string _Segment_Description;
        [Column("Segment_Description")]
        public string Segment_Description
        {
            get { return _Segment_Description; }
            set { _Segment_Description = value; MarkColumnModified("Segment_Description"); }
        }

        /// <summary>
        /// DB_Gain is a nullable 64-bit integer, so it holds whole numbers only. A fractional
        /// figure such as 3.5 cannot be stored here and would have to be converted before
        /// assignment.
        /// </summary>
        private long? _DB_Gain;
        [Column("DB_Gain")]
        public long? DB_Gain
        {
            get { return _DB_Gain; }
            set { _DB_Gain = value; MarkColumnModified("DB_Gain"); }
        }

        /// <summary>
        /// Segment_Miscellaneous_1 through Segment_Miscellaneous_5 are five string columns. They
        /// are a separate set from the forty Circuit_Misc columns.
        /// </summary>
        private string _Segment_Miscellaneous_1;
        [Column("Segment_Miscellaneous_1")]
        public string Segment_Miscellaneous_1
        {
            get { return _Segment_Miscellaneous_1; }
            set { _Segment_Miscellaneous_1 = value; MarkColumnModified("Segment_Miscellaneous_1"); }
        }

        private string _Segment_Miscellaneous_2;
        [Column("Segment_Miscellaneous_2")]
        public string Segment_Miscellaneous_2
        {
            get { return _Segment_Miscellaneous_2; }
            set { _Segment_Miscellaneous_2 = value; MarkColumnModified("Segment_Miscellaneous_2"); }
        }

        private string _Segment_Miscellaneous_3;
        [Column("Segment_Miscellaneous_3")]
        public string Segment_Miscellaneous_3
        {
            get { return _Segment_Miscellaneous_3; }
            set { _Segment_Miscellaneous_3 = value; MarkColumnModified("Segment_Miscellaneous_3"); }
        }

        private string _Segment_Miscellaneous_4;
        [Column("Segment_Miscellaneous_4")]
        public string Segment_Miscellaneous_4
        {
            get { return _Segment_Miscellaneous_4; }
            set { _Segment_Miscellaneous_4 = value; MarkColumnModified("Segment_Miscellaneous_4"); }
        }

        private string _Segment_Miscellaneous_5;
        [Column("Segment_Miscellaneous_5")]
        public string Segment_Miscellaneous_5
        {
            get { return _Segment_Miscellaneous_5; }
            set { _Segment_Miscellaneous_5 = value; MarkColumnModified("Segment_Miscellaneous_5"); }
        }

        /// <summary>
        /// BulkImportProjectGUID is a non-nullable Guid, unlike the file and imported-record
        /// columns that follow. It cannot express "no value", and the constructor does not set it,
        /// so callers must assign it.
        /// </summary>
        private System.Guid _BulkImportProjectGUID;
        [Column("BulkImportProjectGUID")]
        public System.Guid BulkImportProjectGUID
        {
            get { return _BulkImportProjectGUID; }
            set { _BulkImportProjectGUID = value; MarkColumnModified("BulkImportProjectGUID"); }
        }

        /// <summary>
        /// BulkImportFileGUID is a nullable Guid, so a null here stands for no value.
        /// </summary>
        private System.Guid? _BulkImportFileGUID;
        [Column("BulkImportFileGUID")]
        public System.Guid? BulkImportFileGUID
        {
            get { return _BulkImportFileGUID; }
            set { _BulkImportFileGUID = value; MarkColumnModified("BulkImportFileGUID"); }
        }

        /// <summary>
        /// ImportedRecordGUID is a nullable Guid that no code in this class assigns. It stays null
        /// until a caller or the mapper sets it.
        /// </summary>
        private System.Guid? _ImportedRecordGUID;
        [Column("ImportedRecordGUID")]
        public System.Guid? ImportedRecordGUID
        {
            get { return _ImportedRecordGUID; }
            set { _ImportedRecordGUID = value; MarkColumnModified("ImportedRecordGUID"); }
        }
    }
}
