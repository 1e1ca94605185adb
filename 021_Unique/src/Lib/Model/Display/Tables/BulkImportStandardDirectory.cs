/*
 * Holds one row of the BulkImportStandardDirectory table as an object that the NPoco-based data
 * layer fills and saves by column name. The constructor gives each instance a fresh GUID key,
 * because the key is declared with AutoIncrement off. The row has columns for a status byte,
 * process notes and link GUIDs to a project, a file, an imported record and a data change. It also
 * has location fields and eighty-nine Cross_ text columns, made up of From, To and By_Position
 * sets plus ten numbered groups. Every setter stores its value in a private field and then names
 * its column to MarkColumnModified on the CairsDBRecord base; nothing else in the class reads,
 * checks or transforms values.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// With ExplicitColumns, only Column-marked members are mapped, and mapping goes by name, so
    /// declaring BulkImportProjectGUID near the end rather than next to GUID changes nothing in the
    /// row. Binary serialization that honours Serializable restores the private fields without
    /// running the constructor or the setters.
    /// </summary>
    [Serializable]
    [TableName("BulkImportStandardDirectory")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BulkImportStandardDirectory : CairsDBRecord<BulkImportStandardDirectory>
    {
        /// <summary>
        /// Only GUID is assigned here. Every other column keeps its type default (null for strings
        /// and nullable types, zero for Import_Status) and is not reported to MarkColumnModified
        /// until its setter runs.
        /// </summary>
        public BulkImportStandardDirectory()
        {
            // Using the property rather than _GUID is what makes the key column reach
            // MarkColumnModified during construction.
            GUID = Guid.NewGuid();
        }

        /// <summary>
        /// GUID is non-nullable and is the primary key. Assigning it after construction replaces
        /// the generated key and reports the column again.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // Every setter in the class has this shape: it assigns the field first and then calls
            // MarkColumnModified with the exact Column name, so the new value is in place before
            // the base is called.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Import_Status is a byte, so it holds 0 to 255, and the setter stores any of them
        /// unchecked. A new instance holds 0 but does not report the column until it is assigned,
        /// even when the assigned value is 0.
        /// </summary>
        private byte _Import_Status;
        [Column("Import_Status")]
        public byte Import_Status
        {
            get { return _Import_Status; }
            set { _Import_Status = value; MarkColumnModified("Import_Status"); }
        }

        /// <summary>
        /// Import_Process_Notes is a single string with no append helper. Adding a note means
        /// reading the current text, joining the new part and assigning the whole string back,
        /// which reports the column again.
        /// </summary>
        private string _Import_Process_Notes;
        [Column("Import_Process_Notes")]
        public string Import_Process_Notes
        {
            get { return _Import_Process_Notes; }
            set { _Import_Process_Notes = value; MarkColumnModified("Import_Process_Notes"); }
        }

        /// <summary>
        /// Standard_Directory_Number is text, so a value keeps its exact characters, leading zeros
        /// included; no trimming or format check happens here.
        /// </summary>
        private string _Standard_Directory_Number;
        [Column("Standard_Directory_Number")]
        public string Standard_Directory_Number
        {
            get { return _Standard_Directory_Number; }
            set { _Standard_Directory_Number = value; MarkColumnModified("Standard_Directory_Number"); }
        }

        /// <summary>
        /// SiteGUID through AccountGUID are nullable references that start as null. Each one may be
        /// set or cleared on its own, with no check here that they agree with each other.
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

        /// <summary>
        /// SubscriberGUID, CustomerCodeGUID and AccountGUID are each optional; leaving one null
        /// while setting another is allowed.
        /// </summary>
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
        /// The billing dates are nullable and unrelated in the code, so an end date earlier than
        /// the start date, or an end date without a start date, is stored as given.
        /// </summary>
        private System.DateTime? _Billing_Start_Date;
        [Column("Billing_Start_Date")]
        public System.DateTime? Billing_Start_Date
        {
            get { return _Billing_Start_Date; }
            set { _Billing_Start_Date = value; MarkColumnModified("Billing_Start_Date"); }
        }

        /// <summary>
        /// Billing_End_Date can be set without Billing_Start_Date; both stay null on a new instance
        /// until assigned.
        /// </summary>
        private System.DateTime? _Billing_End_Date;
        [Column("Billing_End_Date")]
        public System.DateTime? Billing_End_Date
        {
            get { return _Billing_End_Date; }
            set { _Billing_End_Date = value; MarkColumnModified("Billing_End_Date"); }
        }

        /// <summary>
        /// BuildingGUID is a key, whereas every Cross_ building column below is free text, so
        /// nothing in the class links a building named in those columns to this key.
        /// </summary>
        private System.Guid? _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        /// <summary>
        /// Floor, Room and Jack are strings, so mixed letters and digits are kept exactly as given,
        /// and an empty Floor does not block setting a Room or Jack.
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
        /// The device identifier is text, while its port is a nullable int. An identifier can
        /// therefore be recorded with no port, and the setter accepts a port of any int value,
        /// negative ones included.
        /// </summary>
        private string _Network_Device_Identifier;
        [Column("Network_Device_Identifier")]
        public string Network_Device_Identifier
        {
            get { return _Network_Device_Identifier; }
            set { _Network_Device_Identifier = value; MarkColumnModified("Network_Device_Identifier"); }
        }

        private int? _Network_Device_Port;
        [Column("Network_Device_Port")]
        public int? Network_Device_Port
        {
            get { return _Network_Device_Port; }
            set { _Network_Device_Port = value; MarkColumnModified("Network_Device_Port"); }
        }

        /// <summary>
        /// Terminal_Position and Path_Position are nullable ints, so null (no position given) stays
        /// distinct from a position of 0.
        /// </summary>
        private int? _Terminal_Position;
        [Column("Terminal_Position")]
        public int? Terminal_Position
        {
            get { return _Terminal_Position; }
            set { _Terminal_Position = value; MarkColumnModified("Terminal_Position"); }
        }

        /// <summary>
        /// Path_Position is independent of Terminal_Position; setting one neither sets nor checks
        /// the other.
        /// </summary>
        private int? _Path_Position;
        [Column("Path_Position")]
        public int? Path_Position
        {
            get { return _Path_Position; }
            set { _Path_Position = value; MarkColumnModified("Path_Position"); }
        }

        /// <summary>
        /// The Cross_By_Position set has five text columns: Building, Terminal, Connection_Group,
        /// Path and Path_Usage. It has a single path column, where the From, To and numbered sets
        /// each have four.
        /// </summary>
        private string _Cross_By_Position_Building;
        [Column("Cross_By_Position_Building")]
        public string Cross_By_Position_Building
        {
            get { return _Cross_By_Position_Building; }
            set { _Cross_By_Position_Building = value; MarkColumnModified("Cross_By_Position_Building"); }
        }

        /// <summary>
        /// Cross_By_Position_Terminal is text, while Terminal_Position above is a nullable int; the
        /// class does not link the two.
        /// </summary>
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

        /// <summary>
        /// Cross_By_Position_Path is a single column with no _1 to _4 suffix, so code that builds
        /// path names for the other sets does not apply here.
        /// </summary>
        private string _Cross_By_Position_Path;
        [Column("Cross_By_Position_Path")]
        public string Cross_By_Position_Path
        {
            get { return _Cross_By_Position_Path; }
            set { _Cross_By_Position_Path = value; MarkColumnModified("Cross_By_Position_Path"); }
        }

        /// <summary>
        /// Path_Usage exists only in the By_Position set; no other Cross_ set has a usage column.
        /// </summary>
        private string _Cross_By_Position_Path_Usage;
        [Column("Cross_By_Position_Path_Usage")]
        public string Cross_By_Position_Path_Usage
        {
            get { return _Cross_By_Position_Path_Usage; }
            set { _Cross_By_Position_Path_Usage = value; MarkColumnModified("Cross_By_Position_Path_Usage"); }
        }

        /// <summary>
        /// Cross_From and Cross_To share one seven-column shape: Building, Terminal,
        /// Connection_Group and Path_1 to Path_4, all text.
        /// </summary>
        private string _Cross_From_Building;
        [Column("Cross_From_Building")]
        public string Cross_From_Building
        {
            get { return _Cross_From_Building; }
            set { _Cross_From_Building = value; MarkColumnModified("Cross_From_Building"); }
        }

        /// <summary>
        /// From and To values are never compared by the class, so the same terminal text can appear
        /// on both ends.
        /// </summary>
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
        /// The four path slots are separate properties, not a list. A single path goes in
        /// Cross_From_Path_1, and slots 2 to 4 stay null unless assigned.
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
        /// Cross_To mirrors Cross_From column for column, so code that copies one end to the other
        /// can pair the properties by suffix, for example Cross_From_Path_3 with Cross_To_Path_3.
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

        /// <summary>
        /// Cross_To_Connection_Group is spelled like its From counterpart; only the side word
        /// between Cross_ and the column word differs.
        /// </summary>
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

        /// <summary>
        /// Cross_To_Path_4 is the last slot on the To side; there is no property for a fifth path.
        /// </summary>
        private string _Cross_To_Path_4;
        [Column("Cross_To_Path_4")]
        public string Cross_To_Path_4
        {
            get { return _Cross_To_Path_4; }
            set { _Cross_To_Path_4 = value; MarkColumnModified("Cross_To_Path_4"); }
        }

        /// <summary>
        /// Each numbered group, 1 to 10, has seven text columns: Cross_Building_n,
        /// Cross_Terminal_n, Cross_Connection_Group_n and Cross_Group_n_Path_1 to _4, seventy in
        /// all. The building, terminal and connection group names put n last, while the path names
        /// put n in the middle.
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
        /// For group n and path p the name is Cross_Group_, then n, then _Path_, then p; for
        /// example, group 7 path 2 gives Cross_Group_7_Path_2.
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
        /// Group 2 repeats the layout exactly. Nothing in the class requires groups to be filled in
        /// order, so group 2 can hold values while group 1 stays null.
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

        /// <summary>
        /// Groups are not tied to the From or To sets; nothing here links, for example,
        /// Cross_Building_2 to Cross_From_Building.
        /// </summary>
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

        /// <summary>
        /// A row that uses three groups sets groups 1 to 3 and leaves the forty-nine columns of
        /// groups 4 to 10 null (7 groups times 7), since only the setters that are called report
        /// anything.
        /// </summary>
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

        /// <summary>
        /// Group 3's connection group can hold a value while its building and terminal are null;
        /// the class has no group-level completeness check.
        /// </summary>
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

        /// <summary>
        /// Group 4, like the rest, holds every value as a string; the class does not parse, trim or
        /// cross-check terminal or path names.
        /// </summary>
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
        /// Adding an eleventh group would mean seven new fields, seven Column attributes and seven
        /// MarkColumnModified strings, each spelled following the pattern above.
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

        /// <summary>
        /// Group 5's seven columns sit in the same relative order as in every other group:
        /// building, terminal, connection group, then four paths.
        /// </summary>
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

        /// <summary>
        /// Within a group the four path setters are independent; setting Path_3 does not require
        /// Path_1 or Path_2.
        /// </summary>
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

        /// <summary>
        /// Group 6's values are plain strings, so the same path text can appear in several groups
        /// without complaint.
        /// </summary>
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

        /// <summary>
        /// Group 7 uses the same store-then-report setters as every other property, so reassigning
        /// an unchanged value still calls MarkColumnModified.
        /// </summary>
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
        /// In group 8, Cross_Connection_Group_8 keeps the n-last form, while its paths use
        /// Cross_Group_8_Path_; the two spellings differ in word order, not just in the number.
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

        /// <summary>
        /// Four paths is the fixed maximum per group; a group needing more has no column to hold
        /// them.
        /// </summary>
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

        /// <summary>
        /// Clearing a group means assigning null to all seven of its columns, and each of those
        /// assignments reports its own column.
        /// </summary>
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

        /// <summary>
        /// Group 9's connection group, like every Cross_ column, accepts null, and the setter still
        /// reports that assignment.
        /// </summary>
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
        /// Group 10 is the last numbered group, so any loop over groups runs from 1 to 10
        /// inclusive. A two-digit n only lengthens the names, as in Cross_Group_10_Path_4.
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
        /// This is the last of the eighty-nine Cross_ columns: 7 From, 7 To, 5 By_Position and 70
        /// in the numbered groups.
        /// </summary>
        private string _Cross_Group_10_Path_4;
        [Column("Cross_Group_10_Path_4")]
        public string Cross_Group_10_Path_4
        {
            get { return _Cross_Group_10_Path_4; }
            set { _Cross_Group_10_Path_4 = value; MarkColumnModified("Cross_Group_10_Path_4"); }
        }

        /// <summary>
        /// BulkImportProjectGUID is the only non-nullable key besides GUID, so it cannot be null. A
        /// new instance does not report it until it is assigned.
        /// </summary>
        private System.Guid _BulkImportProjectGUID;
        [Column("BulkImportProjectGUID")]
        public System.Guid BulkImportProjectGUID
        {
            get { return _BulkImportProjectGUID; }
            set { _BulkImportProjectGUID = value; MarkColumnModified("BulkImportProjectGUID"); }
        }

        /// <summary>
        /// BulkImportFileGUID is nullable, so a row can exist without a file link, while the
        /// project column always holds some value.
        /// </summary>
        private System.Guid? _BulkImportFileGUID;
        [Column("BulkImportFileGUID")]
        public System.Guid? BulkImportFileGUID
        {
            get { return _BulkImportFileGUID; }
            set { _BulkImportFileGUID = value; MarkColumnModified("BulkImportFileGUID"); }
        }

        /// <summary>
        /// ImportedRecordGUID starts as null, and the constructor does not touch it; its setter
        /// reports the column like every other one.
        /// </summary>
        private System.Guid? _ImportedRecordGUID;
        [Column("ImportedRecordGUID")]
        public System.Guid? ImportedRecordGUID
        {
            get { return _ImportedRecordGUID; }
            set { _ImportedRecordGUID = value; MarkColumnModified("ImportedRecordGUID"); }
        }

        /// <summary>
        /// SystemDataChangeGUID is the last mapped column. Like ImportedRecordGUID, it stays null
        /// and unreported until assigned, and an explicit null assignment still reports it.
        /// </summary>
        private System.Guid? _SystemDataChangeGUID;
        [Column("SystemDataChangeGUID")]
        public System.Guid? SystemDataChangeGUID
        {
            get { return _SystemDataChangeGUID; }
            set { _SystemDataChangeGUID = value; MarkColumnModified("SystemDataChangeGUID"); }
        }
    }
}
