/*
 * Describes the SegmentList view for the data layer. SchemaDef fixes the view name and twenty-five
 * column names as constants. SchemaName returns each column either bare or prefixed with the view
 * name, and DTOBasic is the row type whose properties map to those constants through two column
 * attributes each. Query binds the shared CommonQuery base to DTOBasic. Each row carries segment
 * fields (number, description, bandwidth and misc values), cross-connect location fields
 * (building, floor, room and jack) and several owner identifiers.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using TableColumnAttribute = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using TableOrViewAttribute = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;





namespace Unique.DTO.View.SegmentList
{
    /// <summary>
    /// By name, the columns fall into two runs: connection fields from CrossConnectGUID through
    /// Connectivity_Misc_3, and segment fields from GUID through DB_Gain. The Fn methods and the
    /// DTOBasic properties follow the same order.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The view name is repeated as a literal in SchemaName.TableOrViewName and in both
        /// DTOBasic class attributes, so a rename has to touch all four.
        /// </summary>
        public const string TableOrViewName = "SegmentList";

        /// <summary>
        /// CrossConnectGUID, uniqueidentifier, Null
        /// </summary>
        public const string FdCrossConnectGUID = "CrossConnectGUID";

        /// <summary>
        /// Building_Name, varchar(50), Not Null
        /// </summary>
        public const string FdBuildingName = "Building_Name";

        /// <summary>
        /// First_Connection_Name, varchar(50), Not Null
        /// </summary>
        public const string FdFirstConnectionName = "First_Connection_Name";

        /// <summary>
        /// First_Path_Number, smallint, Null
        /// </summary>
        public const string FdFirstPathNumber = "First_Path_Number";

        /// <summary>
        /// Floor, varchar(10), Not Null
        /// </summary>
        public const string FdFloor = "Floor";

        /// <summary>
        /// Room, varchar(25), Not Null
        /// </summary>
        public const string FdRoom = "Room";

        /// <summary>
        /// Jack, varchar(25), Not Null
        /// </summary>
        public const string FdJack = "Jack";

        /// <summary>
        /// Connectivity_Misc_1, varchar(50), Not Null
        /// </summary>
        public const string FdConnectivityMisc1 = "Connectivity_Misc_1";

        /// <summary>
        /// Connectivity_Misc_2, varchar(50), Not Null
        /// </summary>
        public const string FdConnectivityMisc2 = "Connectivity_Misc_2";

        /// <summary>
        /// Connectivity_Misc_3, varchar(50), Not Null
        /// </summary>
        public const string FdConnectivityMisc3 = "Connectivity_Misc_3";

        /// <summary>
        /// GUID, uniqueidentifier, Not Null
        /// </summary>
        public const string FdGUID = "GUID";

        /// <summary>
        /// CircuitGUID, uniqueidentifier, Not Null
        /// </summary>
        public const string FdCircuitGUID = "CircuitGUID";

        /// <summary>
        /// Segment_Number, smallint, Null
        /// </summary>
        public const string FdSegmentNumber = "Segment_Number";

        /// <summary>
        /// Local_Circuit_ID, varchar(50), Not Null
        /// </summary>
        public const string FdLocalCircuitID = "Local_Circuit_ID";

        /// <summary>
        /// OrganizationGUID, uniqueidentifier, Null
        /// </summary>
        public const string FdOrganizationGUID = "OrganizationGUID";

        /// <summary>
        /// SubscriberGUID, uniqueidentifier, Null
        /// </summary>
        public const string FdSubscriberGUID = "SubscriberGUID";

        /// <summary>
        /// TCOGuid, uniqueidentifier, Null
        /// </summary>
        public const string FdTCOGuid = "TCOGuid";

        /// <summary>
        /// Segment_Description, varchar(255), Null
        /// </summary>
        public const string FdSegmentDescription = "Segment_Description";

        /// <summary>
        /// Bandwidth, varchar(15), Not Null
        /// </summary>
        public const string FdBandwidth = "Bandwidth";

        /// <summary>
        /// Segment_Miscellaneous_1, varchar(50), Not Null
        /// </summary>
        public const string FdSegmentMiscellaneous1 = "Segment_Miscellaneous_1";

        /// <summary>
        /// Segment_Miscellaneous_2, varchar(50), Not Null
        /// </summary>
        public const string FdSegmentMiscellaneous2 = "Segment_Miscellaneous_2";

        /// <summary>
        /// Segment_Miscellaneous_3, varchar(50), Not Null
        /// </summary>
        public const string FdSegmentMiscellaneous3 = "Segment_Miscellaneous_3";

        /// <summary>
        /// Segment_Miscellaneous_4, varchar(50), Not Null
        /// </summary>
        public const string FdSegmentMiscellaneous4 = "Segment_Miscellaneous_4";

        /// <summary>
        /// Segment_Miscellaneous_5, varchar(50), Not Null
        /// </summary>
        public const string FdSegmentMiscellaneous5 = "Segment_Miscellaneous_5";

        /// <summary>
        /// DB_Gain, bigint, Null
        /// </summary>
        public const string FdDBGain = "DB_Gain";
    }
    //========================================================================================
    public class SchemaName
    {
        /// <summary>
        /// Not included the schema name, NOT inlcuded the database name.
        /// </summary>
        public string TableOrViewName() { return "SegmentList"; }

        /// <summary>
        /// Every Fn method here has the same shape. It returns the bare SchemaDef constant by
        /// default. When includeTableName is true, it returns the view name, a dot and the
        /// constant, with no quoting, brackets or schema prefix.
        /// </summary>
        public string FnCrossConnectGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdCrossConnectGUID;
            // For example, FnCrossConnectGUID(true) returns "SegmentList.CrossConnectGUID" and
            // false returns "CrossConnectGUID". The qualified form keeps a column unambiguous when
            // a query also reads another source with the same column name, such as GUID or
            // SubscriberGUID.
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// Building_Name, Floor, Room and Jack are all Not Null text columns. Their Fn methods
        /// return the names as stored, for example "Building_Name".
        /// </summary>
        public string FnBuildingName(bool includeTableName = false)
        {
            string name = SchemaDef.FdBuildingName;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// First_Connection_Name is Not Null text, while First_Path_Number next to it is nullable,
        /// so a row may have a connection name but no path number.
        /// </summary>
        public string FnFirstConnectionName(bool includeTableName = false)
        {
            string name = SchemaDef.FdFirstConnectionName;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// First_Path_Number is a nullable smallint held in DTOBasic as int?. Segment_Number, also
        /// a nullable smallint, is held as short?.
        /// </summary>
        public string FnFirstPathNumber(bool includeTableName = false)
        {
            string name = SchemaDef.FdFirstPathNumber;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// Floor is varchar(10) text, so values such as "B1" or "12" compare as strings, not as
        /// numbers.
        /// </summary>
        public string FnFloor(bool includeTableName = false)
        {
            string name = SchemaDef.FdFloor;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// Room and Jack are both varchar(25). Neither name has an underscore, so the Fn methods
        /// return "Room" and "Jack" unchanged.
        /// </summary>
        public string FnRoom(bool includeTableName = false)
        {
            string name = SchemaDef.FdRoom;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        public string FnJack(bool includeTableName = false)
        {
            string name = SchemaDef.FdJack;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// The three Connectivity_Misc columns differ only in their trailing digit.
        /// FnConnectivityMisc2(true) gives "SegmentList.Connectivity_Misc_2".
        /// </summary>
        public string FnConnectivityMisc1(bool includeTableName = false)
        {
            string name = SchemaDef.FdConnectivityMisc1;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        public string FnConnectivityMisc2(bool includeTableName = false)
        {
            string name = SchemaDef.FdConnectivityMisc2;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        public string FnConnectivityMisc3(bool includeTableName = false)
        {
            string name = SchemaDef.FdConnectivityMisc3;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// GUID is a Not Null column that DTOBasic exposes as a plain Guid. FnGUID(true) gives
        /// "SegmentList.GUID", which is the form to use when another source in the same statement
        /// also has a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdGUID;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            // In the qualified case the result is built on each call by concatenation, for example
            // "SegmentList" + "." + "GUID". Nothing is cached.
            return name;
        }
        /// <summary>
        /// CircuitGUID is Not Null, so every row names a circuit. It maps to a plain Guid, not
        /// Guid?.
        /// </summary>
        public string FnCircuitGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdCircuitGUID;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// Segment_Number is nullable. FnSegmentNumber returns "Segment_Number", and DTOBasic reads
        /// the value as short?.
        /// </summary>
        public string FnSegmentNumber(bool includeTableName = false)
        {
            string name = SchemaDef.FdSegmentNumber;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// Local_Circuit_ID is varchar(50) text, not a uniqueidentifier, so it cannot be compared
        /// directly with CircuitGUID.
        /// </summary>
        public string FnLocalCircuitID(bool includeTableName = false)
        {
            string name = SchemaDef.FdLocalCircuitID;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// OrganizationGUID, SubscriberGUID and TCOGuid are all nullable identifiers, so each maps
        /// to Guid? in DTOBasic.
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdOrganizationGUID;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// The SubscriberGUID column name also appears in the RMSubMain view, so a query reading
        /// both needs the qualified "SegmentList.SubscriberGUID".
        /// </summary>
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string name = SchemaDef.FdSubscriberGUID;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// The constant keeps the lower-case "uid" of TCOGuid exactly, so FnTCOGuid(true) returns
        /// "SegmentList.TCOGuid".
        /// </summary>
        public string FnTCOGuid(bool includeTableName = false)
        {
            string name = SchemaDef.FdTCOGuid;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// Segment_Description is the only nullable varchar column in this view. Every other text
        /// column is declared Not Null.
        /// </summary>
        public string FnSegmentDescription(bool includeTableName = false)
        {
            string name = SchemaDef.FdSegmentDescription;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// Bandwidth is varchar(15), so the value is held as text, not as a number. The Fn method
        /// returns the plain name "Bandwidth".
        /// </summary>
        public string FnBandwidth(bool includeTableName = false)
        {
            string name = SchemaDef.FdBandwidth;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// The five Segment_Miscellaneous columns spell out Miscellaneous in full, unlike the
        /// Connectivity_Misc group. FnSegmentMiscellaneous1(true) gives
        /// "SegmentList.Segment_Miscellaneous_1".
        /// </summary>
        public string FnSegmentMiscellaneous1(bool includeTableName = false)
        {
            string name = SchemaDef.FdSegmentMiscellaneous1;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        public string FnSegmentMiscellaneous2(bool includeTableName = false)
        {
            string name = SchemaDef.FdSegmentMiscellaneous2;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// The only difference among the five Segment_Miscellaneous methods is the digit after the
        /// last underscore.
        /// </summary>
        public string FnSegmentMiscellaneous3(bool includeTableName = false)
        {
            string name = SchemaDef.FdSegmentMiscellaneous3;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        public string FnSegmentMiscellaneous4(bool includeTableName = false)
        {
            string name = SchemaDef.FdSegmentMiscellaneous4;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// This is the last of the group, returning "Segment_Miscellaneous_5" when called bare.
        /// </summary>
        public string FnSegmentMiscellaneous5(bool includeTableName = false)
        {
            string name = SchemaDef.FdSegmentMiscellaneous5;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
        /// <summary>
        /// DB_Gain is a nullable bigint read as long? in DTOBasic. FnDBGain(true) returns
        /// "SegmentList.DB_Gain", keeping the underscore that the C# name drops.
        /// </summary>
        public string FnDBGain(bool includeTableName = false)
        {
            string name = SchemaDef.FdDBGain;
            if (includeTableName)
                name = TableOrViewName() + "." + name;
            return name;
        }
    }
    //========================================================================================
    /// <summary>
    /// This is the basic DTO, includes all information
    /// </summary>
    [Serializable]
    [TableOrView("SegmentList")]
    [TableName("SegmentList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// CrossConnectGUID, uniqueidentifier, Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdCrossConnectGUID)]
        [Column(SchemaDef.FdCrossConnectGUID)]
        public Guid? CrossConnectGUID { get; set; }

        /// <summary>
        /// Building_Name, varchar(50), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdBuildingName)]
        [Column(SchemaDef.FdBuildingName)]
        public string BuildingName { get; set; }

        /// <summary>
        /// First_Connection_Name, varchar(50), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdFirstConnectionName)]
        [Column(SchemaDef.FdFirstConnectionName)]
        public string FirstConnectionName { get; set; }

        /// <summary>
        /// First_Path_Number, smallint, Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdFirstPathNumber)]
        [Column(SchemaDef.FdFirstPathNumber)]
        public int? FirstPathNumber { get; set; }

        /// <summary>
        /// Floor, varchar(10), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdFloor)]
        [Column(SchemaDef.FdFloor)]
        public string Floor { get; set; }

        /// <summary>
        /// Room, varchar(25), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdRoom)]
        [Column(SchemaDef.FdRoom)]
        public string Room { get; set; }

        /// <summary>
        /// Jack, varchar(25), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdJack)]
        [Column(SchemaDef.FdJack)]
        public string Jack { get; set; }

        /// <summary>
        /// Connectivity_Misc_1, varchar(50), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdConnectivityMisc1)]
        [Column(SchemaDef.FdConnectivityMisc1)]
        public string ConnectivityMisc1 { get; set; }

        /// <summary>
        /// Connectivity_Misc_2, varchar(50), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdConnectivityMisc2)]
        [Column(SchemaDef.FdConnectivityMisc2)]
        public string ConnectivityMisc2 { get; set; }

        /// <summary>
        /// Connectivity_Misc_3, varchar(50), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdConnectivityMisc3)]
        [Column(SchemaDef.FdConnectivityMisc3)]
        public string ConnectivityMisc3 { get; set; }

        /// <summary>
        /// GUID, uniqueidentifier, Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// CircuitGUID, uniqueidentifier, Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdCircuitGUID)]
        [Column(SchemaDef.FdCircuitGUID)]
        public Guid CircuitGUID { get; set; }

        /// <summary>
        /// Segment_Number, smallint, Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdSegmentNumber)]
        [Column(SchemaDef.FdSegmentNumber)]
        public short? SegmentNumber { get; set; }

        /// <summary>
        /// Local_Circuit_ID, varchar(50), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdLocalCircuitID)]
        [Column(SchemaDef.FdLocalCircuitID)]
        public string LocalCircuitID { get; set; }

        /// <summary>
        /// OrganizationGUID, uniqueidentifier, Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdOrganizationGUID)]
        [Column(SchemaDef.FdOrganizationGUID)]
        public Guid? OrganizationGUID { get; set; }

        /// <summary>
        /// SubscriberGUID, uniqueidentifier, Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdSubscriberGUID)]
        [Column(SchemaDef.FdSubscriberGUID)]
        public Guid? SubscriberGUID { get; set; }

        /// <summary>
        /// TCOGuid, uniqueidentifier, Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdTCOGuid)]
        [Column(SchemaDef.FdTCOGuid)]
        public Guid? TCOGuid { get; set; }

        /// <summary>
        /// Segment_Description, varchar(255), Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdSegmentDescription)]
        [Column(SchemaDef.FdSegmentDescription)]
        public string SegmentDescription { get; set; }

        /// <summary>
        /// Bandwidth, varchar(15), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdBandwidth)]
        [Column(SchemaDef.FdBandwidth)]
        public string Bandwidth { get; set; }

        /// <summary>
        /// Segment_Miscellaneous_1, varchar(50), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdSegmentMiscellaneous1)]
        [Column(SchemaDef.FdSegmentMiscellaneous1)]
        public string SegmentMiscellaneous1 { get; set; }

        /// <summary>
        /// Segment_Miscellaneous_2, varchar(50), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdSegmentMiscellaneous2)]
        [Column(SchemaDef.FdSegmentMiscellaneous2)]
        public string SegmentMiscellaneous2 { get; set; }

        /// <summary>
        /// Segment_Miscellaneous_3, varchar(50), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdSegmentMiscellaneous3)]
        [Column(SchemaDef.FdSegmentMiscellaneous3)]
        public string SegmentMiscellaneous3 { get; set; }

        /// <summary>
        /// Segment_Miscellaneous_4, varchar(50), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdSegmentMiscellaneous4)]
        [Column(SchemaDef.FdSegmentMiscellaneous4)]
        public string SegmentMiscellaneous4 { get; set; }

        /// <summary>
        /// Segment_Miscellaneous_5, varchar(50), Not Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdSegmentMiscellaneous5)]
        [Column(SchemaDef.FdSegmentMiscellaneous5)]
        public string SegmentMiscellaneous5 { get; set; }

        /// <summary>
        /// DB_Gain, bigint, Null
        /// </summary>
        [TableColumnAttribute(SchemaDef.FdDBGain)]
        [Column(SchemaDef.FdDBGain)]
        public long? DBGain { get; set; }

        /// <summary>
        /// Shallow copy made by MemberwiseClone. All twenty-five properties are value types,
        /// nullable value types or strings, so editing the copy leaves the original unchanged.
        /// String properties can still be null on either object, even for Not Null columns, because
        /// C# does not enforce the view's nullability.
        /// </summary>
        public DTOBasic Copy()
        {
            // The cast is needed because MemberwiseClone returns object.
            return (DTOBasic)MemberwiseClone();
        }
    }
    //========================================================================================
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic> { }
}
