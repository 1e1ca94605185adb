/*
 * Maps one row of the CircuitConnectivity view to an object with one typed property per column,
 * and offers a shallow copy of such a row. Each property carries two Column attributes holding the
 * same column text: one from the NPoco library used for database mapping, and one from the
 * project's reflection utilities. Because the class is marked ExplicitColumns, NPoco maps only the
 * properties that carry its Column attribute, so a property added without one is ignored by it.
 * The Query class in this namespace passes DTOBasic as the type argument of CommonQuery, which
 * ties searches of the view to this row type.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.View.CircuitConnectivity
{
    /// <summary>
    /// View DTO for CircuitConnectivity
    /// </summary>
    [Serializable()]
    [TableOrView("CircuitConnectivity")]
    [TableName("CircuitConnectivity")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// DO NOT remove - all DTO need to to be grouped with the same attributes
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// The column text is written twice on each property, and the two copies must stay
        /// identical. Renaming a column in the view means editing both attributes, because each
        /// belongs to a different library and each names the column on its own.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Type")]
        [Unique.Lib.NPoco.Column("Circuit_Type")]
        public string CircuitType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Site")]
        [Unique.Lib.NPoco.Column("Site")]
        public string Site { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
        [Unique.Lib.NPoco.Column("Organization_Name")]
        public string OrganizationName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Building_Name")]
        [Unique.Lib.NPoco.Column("Building_Name")]
        public string BuildingName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Directory_Building_Name")]
        [Unique.Lib.NPoco.Column("Directory_Building_Name")]
        public string DirectoryBuildingName { get; set; }

        /// <summary>
        /// Floor, Room and Jack are strings, so a floor number is held and compared as text. Under
        /// an ordinal comparison, for example, "10" sorts before "9".
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Floor")]
        [Unique.Lib.NPoco.Column("Floor")]
        public string Floor { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Room")]
        [Unique.Lib.NPoco.Column("Room")]
        public string Room { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Jack")]
        [Unique.Lib.NPoco.Column("Jack")]
        public string Jack { get; set; }

        /// <summary>
        /// The three Connectivity_Misc columns are free-form strings and may be null when the row
        /// has no value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_1")]
        [Unique.Lib.NPoco.Column("Connectivity_Misc_1")]
        public string ConnectivityMisc1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_2")]
        [Unique.Lib.NPoco.Column("Connectivity_Misc_2")]
        public string ConnectivityMisc2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_3")]
        [Unique.Lib.NPoco.Column("Connectivity_Misc_3")]
        public string ConnectivityMisc3 { get; set; }

        /// <summary>
        /// From here through Path_Position are seven cross-connection columns. They have no
        /// counterpart among the CircuitByLocation SchemaDef constants, so code that builds column
        /// names from those constants cannot reach them.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Cross_Building")]
        [Unique.Lib.NPoco.Column("Cross_Building")]
        public string CrossBuilding { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Cross_Directory_Building_Name")]
        [Unique.Lib.NPoco.Column("Cross_Directory_Building_Name")]
        public string CrossDirectoryBuildingName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Cross_Terminal")]
        [Unique.Lib.NPoco.Column("Cross_Terminal")]
        public string CrossTerminal { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Cross_Connection")]
        [Unique.Lib.NPoco.Column("Cross_Connection")]
        public string CrossConnection { get; set; }

        /// <summary>
        /// CrossPathNumber is an int?, while TerminalPosition and PathPosition are short?, which
        /// only hold -32768 to 32767. A null in any of the three means the row gave no value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Cross_Path_Number")]
        [Unique.Lib.NPoco.Column("Cross_Path_Number")]
        public int? CrossPathNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Terminal_Position")]
        [Unique.Lib.NPoco.Column("Terminal_Position")]
        public short? TerminalPosition { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Path_Position")]
        [Unique.Lib.NPoco.Column("Path_Position")]
        public short? PathPosition { get; set; }

        /// <summary>
        /// Circuit_Name through DB_Gain use the same column names, in the same order, as the
        /// CircuitByLocation constants.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Name")]
        [Unique.Lib.NPoco.Column("Circuit_Name")]
        public string CircuitName { get; set; }

        /// <summary>
        /// CircuitTypeGUID and SiteGUID are non-nullable Guid, so they cannot represent a database
        /// NULL. On a newly created object they hold Guid.Empty until they are filled.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CircuitTypeGUID")]
        [Unique.Lib.NPoco.Column("CircuitTypeGUID")]
        public Guid CircuitTypeGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }

        /// <summary>
        /// OrganizationGUID, SubscriberGUID and TCOGuid are Guid?, so a missing value stays null
        /// instead of turning into Guid.Empty, unlike the two properties above.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("TCOGuid")]
        [Unique.Lib.NPoco.Column("TCOGuid")]
        public Guid? TCOGuid { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Description")]
        [Unique.Lib.NPoco.Column("Circuit_Description")]
        public string CircuitDescription { get; set; }

        /// <summary>
        /// This is a non-nullable short. A new object holds 0 here, and that 0 cannot be told apart
        /// from a stored 0 without looking at the source row.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Default_Needed_Paths")]
        [Unique.Lib.NPoco.Column("Default_Needed_Paths")]
        public short DefaultNeededPaths { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Trouble_Restoration_Priority")]
        [Unique.Lib.NPoco.Column("Trouble_Restoration_Priority")]
        public string TroubleRestorationPriority { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Bandwidth")]
        [Unique.Lib.NPoco.Column("Bandwidth")]
        public string Bandwidth { get; set; }

        /// <summary>
        /// Circuit_Misc_1 to Circuit_Misc_40 are all plain strings. Official follows number 10 and
        /// Notes follows number 20, in the same order as the view's constants.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_1")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_1")]
        public string CircuitMisc1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_2")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_2")]
        public string CircuitMisc2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_3")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_3")]
        public string CircuitMisc3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_4")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_4")]
        public string CircuitMisc4 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_5")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_5")]
        public string CircuitMisc5 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_6")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_6")]
        public string CircuitMisc6 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_7")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_7")]
        public string CircuitMisc7 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_8")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_8")]
        public string CircuitMisc8 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_9")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_9")]
        public string CircuitMisc9 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_10")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_10")]
        public string CircuitMisc10 { get; set; }

        /// <summary>
        /// Official is a non-nullable bool, so a new object reads false here before any data is
        /// loaded into it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Official")]
        [Unique.Lib.NPoco.Column("Official")]
        public bool Official { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_11")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_11")]
        public string CircuitMisc11 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_12")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_12")]
        public string CircuitMisc12 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_13")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_13")]
        public string CircuitMisc13 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_14")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_14")]
        public string CircuitMisc14 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_15")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_15")]
        public string CircuitMisc15 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_16")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_16")]
        public string CircuitMisc16 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_17")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_17")]
        public string CircuitMisc17 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_18")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_18")]
        public string CircuitMisc18 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_19")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_19")]
        public string CircuitMisc19 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_20")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_20")]
        public string CircuitMisc20 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Notes")]
        [Unique.Lib.NPoco.Column("Notes")]
        public string Notes { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_21")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_21")]
        public string CircuitMisc21 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_22")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_22")]
        public string CircuitMisc22 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_23")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_23")]
        public string CircuitMisc23 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_24")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_24")]
        public string CircuitMisc24 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_25")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_25")]
        public string CircuitMisc25 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_26")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_26")]
        public string CircuitMisc26 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_27")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_27")]
        public string CircuitMisc27 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_28")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_28")]
        public string CircuitMisc28 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_29")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_29")]
        public string CircuitMisc29 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_30")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_30")]
        public string CircuitMisc30 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_31")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_31")]
        public string CircuitMisc31 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_32")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_32")]
        public string CircuitMisc32 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_33")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_33")]
        public string CircuitMisc33 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_34")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_34")]
        public string CircuitMisc34 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_35")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_35")]
        public string CircuitMisc35 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_36")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_36")]
        public string CircuitMisc36 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_37")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_37")]
        public string CircuitMisc37 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_38")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_38")]
        public string CircuitMisc38 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_39")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_39")]
        public string CircuitMisc39 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_40")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_40")]
        public string CircuitMisc40 { get; set; }

        /// <summary>
        /// CircuitGUID and every segment member below are either nullable value types or strings,
        /// so each one can hold null when the row carries no segment value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CircuitGUID")]
        [Unique.Lib.NPoco.Column("CircuitGUID")]
        public Guid? CircuitGUID { get; set; }

        /// <summary>
        /// SegmentNumber is a short?, limited to -32768 to 32767 like the position fields above.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Segment_Number")]
        [Unique.Lib.NPoco.Column("Segment_Number")]
        public short? SegmentNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Local_Circuit_ID")]
        [Unique.Lib.NPoco.Column("Local_Circuit_ID")]
        public string LocalCircuitID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Segment_Description")]
        [Unique.Lib.NPoco.Column("Segment_Description")]
        public string SegmentDescription { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Segment_Miscellaneous_1")]
        [Unique.Lib.NPoco.Column("Segment_Miscellaneous_1")]
        public string SegmentMiscellaneous1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Segment_Miscellaneous_2")]
        [Unique.Lib.NPoco.Column("Segment_Miscellaneous_2")]
        public string SegmentMiscellaneous2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Segment_Miscellaneous_3")]
        [Unique.Lib.NPoco.Column("Segment_Miscellaneous_3")]
        public string SegmentMiscellaneous3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Segment_Miscellaneous_4")]
        [Unique.Lib.NPoco.Column("Segment_Miscellaneous_4")]
        public string SegmentMiscellaneous4 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Segment_Miscellaneous_5")]
        [Unique.Lib.NPoco.Column("Segment_Miscellaneous_5")]
        public string SegmentMiscellaneous5 { get; set; }

        /// <summary>
        /// DBGain is a 64-bit nullable integer, the widest numeric type in this class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("DB_Gain")]
        [Unique.Lib.NPoco.Column("DB_Gain")]
        public long? DBGain { get; set; }

        #region LocalMethods

        /// <summary>
        /// Returns a new DTOBasic whose properties hold the same values as this one. Changing a
        /// property on the copy afterwards leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            // MemberwiseClone makes a shallow copy. That is enough here because every property is
            // a value type, a nullable value type or an immutable string. A mutable reference
            // property added later, such as a list, would be shared between the original and the
            // copy.
            return (DTOBasic)this.MemberwiseClone();
        }

        #endregion LocalMethods
    }
}
