/*
 * Maps the StandardSetTemplateCALTETIXStation table to the DTOBasic row class. SchemaDef supplies
 * constant column names for the mapping attributes, and SchemaName builds column names, with or
 * without the table name, at run time. DTOBasic holds one row. Copy duplicates a row,
 * Compare.IsMatch checks two rows field by field, and Query.GetHelper returns a query helper typed
 * by DTOBasic and SchemaName. All of these name the columns through SchemaDef or matching
 * literals, so a renamed column must change in SchemaDef, SchemaName and any literal copies.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.StandardSetTemplateCALTETIXStation
{
    /// <summary>
    /// Constant names drop the underscores of the real columns. For example, FdCALTETIXPort holds
    /// "CALTETIX_Port" and FdCALTETIXStationHotDeskEnabled holds "CALTETIX_Station_Hot_Desk_Enabled". Only the
    /// string values are valid in SQL.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Both attribute sets on DTOBasic take their arguments from these constants, so changing a
        /// value here renames the column for both mappers at once.
        /// </summary>
        public const string TableOrViewName = "StandardSetTemplateCALTETIXStation";
        public const string FdGUID = "GUID";
        public const string FdCALTETIXPort = "CALTETIX_Port";
        public const string FdCALTETIXProfileName = "CALTETIX_Profile_Name";
        public const string FdCALTETIXZoneName = "CALTETIX_Zone_Name";
        public const string FdCALTETIXPickupGroupName = "CALTETIX_Pickup_Group_Name";
        public const string FdCALTETIXTelephonyAreaName = "CALTETIX_Telephony_Area_Name";
        public const string FdCALTETIXStationInService = "CALTETIX_Station_In_Service";
        public const string FdCALTETIXStationDropLoopCurrent = "CALTETIX_Station_Drop_Loop_Current";
        public const string FdCALTETIXStationStutterDialTone = "CALTETIX_Station_Stutter_Dial_Tone";
        public const string FdCALTETIXStationHotDeskEnabled = "CALTETIX_Station_Hot_Desk_Enabled";
        public const string FdStandardSetTemplateGUID = "StandardSetTemplateGUID";
        public const string FdVersionStamp = "VersionStamp";
    }
    
    /// <summary>
    /// Instance methods rather than constants, so this class can be passed as the SchemaName type
    /// argument of InstanceTableQuery in Query.GetHelper.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return "StandardSetTemplateCALTETIXStation"; }
        /// <summary>
        /// FnGUID(true) returns "StandardSetTemplateCALTETIXStation.GUID". The default false
        /// returns "GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false) { var name = "GUID"; if (includeTableName) { name = "StandardSetTemplateCALTETIXStation." + name; } return name; }
        /// <summary>
        /// FnCALTETIXPort(true) returns "StandardSetTemplateCALTETIXStation.CALTETIX_Port". With false it returns
        /// "CALTETIX_Port".
        /// </summary>
        public string FnCALTETIXPort(bool includeTableName = false) { var name = "CALTETIX_Port"; if (includeTableName) { name = "StandardSetTemplateCALTETIXStation." + name; } return name; }
        public string FnCALTETIXProfileName(bool includeTableName = false) { var name = "CALTETIX_Profile_Name"; if (includeTableName) { name = "StandardSetTemplateCALTETIXStation." + name; } return name; }
        public string FnCALTETIXZoneName(bool includeTableName = false) { var name = "CALTETIX_Zone_Name"; if (includeTableName) { name = "StandardSetTemplateCALTETIXStation." + name; } return name; }
        public string FnCALTETIXPickupGroupName(bool includeTableName = false) { var name = "CALTETIX_Pickup_Group_Name"; if (includeTableName) { name = "StandardSetTemplateCALTETIXStation." + name; } return name; }
        public string FnCALTETIXTelephonyAreaName(bool includeTableName = false) { var name = "CALTETIX_Telephony_Area_Name"; if (includeTableName) { name = "StandardSetTemplateCALTETIXStation." + name; } return name; }
        public string FnCALTETIXStationInService(bool includeTableName = false) { var name = "CALTETIX_Station_In_Service"; if (includeTableName) { name = "StandardSetTemplateCALTETIXStation." + name; } return name; }
        public string FnCALTETIXStationDropLoopCurrent(bool includeTableName = false) { var name = "CALTETIX_Station_Drop_Loop_Current"; if (includeTableName) { name = "StandardSetTemplateCALTETIXStation." + name; } return name; }
        public string FnCALTETIXStationStutterDialTone(bool includeTableName = false) { var name = "CALTETIX_Station_Stutter_Dial_Tone"; if (includeTableName) { name = "StandardSetTemplateCALTETIXStation." + name; } return name; }
        public string FnCALTETIXStationHotDeskEnabled(bool includeTableName = false) { var name = "CALTETIX_Station_Hot_Desk_Enabled"; if (includeTableName) { name = "StandardSetTemplateCALTETIXStation." + name; } return name; }
        public string FnStandardSetTemplateGUID(bool includeTableName = false) { var name = "StandardSetTemplateGUID"; if (includeTableName) { name = "StandardSetTemplateCALTETIXStation." + name; } return name; }
        public string FnVersionStamp(bool includeTableName = false) { var name = "VersionStamp"; if (includeTableName) { name = "StandardSetTemplateCALTETIXStation." + name; } return name; }       
    }

    /// <summary>
    /// Each property carries two sets of mapping attributes: one from
    /// Unique.Utilities.DTO.Reflection and one from Unique.Lib.NPoco. The class-level attributes
    /// name the table and the GUID key for each set.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("StandardSetTemplateCALTETIXStation")]
    [TableName("StandardSetTemplateCALTETIXStation")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// The primary key. Because Guid is a value type, a new instance holds the default Guid
        /// until it is assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID
        {
            get;
            set;
        }
        
        /// <summary>
        /// The only nullable number in the row, so a missing port can be held as null. IsMatch
        /// treats two nulls as equal and null against 5 as unequal.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCALTETIXPort)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCALTETIXPort)]
        public int? CALTETIXPort
        {
            get;
            set;
        }
        
        /// <summary>
        /// Strings have no default, so an unset name is null. A null name never equals an empty
        /// string in IsMatch.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCALTETIXProfileName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCALTETIXProfileName)]
        public string CALTETIXProfileName
        {
            get;
            set;
        }
        
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCALTETIXZoneName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCALTETIXZoneName)]
        public string CALTETIXZoneName
        {
            get;
            set;
        }
        
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCALTETIXPickupGroupName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCALTETIXPickupGroupName)]
        public string CALTETIXPickupGroupName
        {
            get;
            set;
        }
        
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCALTETIXTelephonyAreaName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCALTETIXTelephonyAreaName)]
        public string CALTETIXTelephonyAreaName
        {
            get;
            set;
        }
        
        /// <summary>
        /// The four station flags are plain bool, so they cannot hold null and start as false until
        /// they are loaded or set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCALTETIXStationInService)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCALTETIXStationInService)]
        public bool CALTETIXStationInService
        {
            get;
            set;
        }
        
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCALTETIXStationDropLoopCurrent)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCALTETIXStationDropLoopCurrent)]
        public bool CALTETIXStationDropLoopCurrent
        {
            get;
            set;
        }
        
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCALTETIXStationStutterDialTone)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCALTETIXStationStutterDialTone)]
        public bool CALTETIXStationStutterDialTone
        {
            get;
            set;
        }
        
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCALTETIXStationHotDeskEnabled)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCALTETIXStationHotDeskEnabled)]
        public bool CALTETIXStationHotDeskEnabled
        {
            get;
            set;
        }
        
        /// <summary>
        /// Links the row to its template. It is a non-nullable Guid, so every row holds some value
        /// here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdStandardSetTemplateGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdStandardSetTemplateGUID)]
        public Guid StandardSetTemplateGUID
        {
            get;
            set;
        }
        
        /// <summary>
        /// Marked not updateable for the reflection mapper and declared as a RowVersion version
        /// column for the other, with no plain Column attribute on that side.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVersionStamp)]
        [Unique.Utilities.DTO.Reflection.NotUpdateable]
        [Unique.Lib.NPoco.VersionColumn(SchemaDef.FdVersionStamp, VersionColumnType.RowVersion)]
        public Int64 VersionStamp
        {
            get;
            set;
        }

        
        /// <summary>
        /// MemberwiseClone gives a shallow copy. Every field here is a value type or an immutable
        /// string, so changing the copy's properties leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Returns false at the first field that differs and true only when all eleven compared
        /// fields are equal. Both arguments are dereferenced without checks, so passing null throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.CALTETIXPort != second.CALTETIXPort) return false;
            // String != compares the text ordinally and case-sensitively, so "ZoneA" and "zonea"
            // count as different.
            if (first.CALTETIXProfileName != second.CALTETIXProfileName) return false;
            if (first.CALTETIXZoneName != second.CALTETIXZoneName) return false;
            if (first.CALTETIXPickupGroupName != second.CALTETIXPickupGroupName) return false;
            if (first.CALTETIXTelephonyAreaName != second.CALTETIXTelephonyAreaName) return false;
            if (first.CALTETIXStationInService != second.CALTETIXStationInService) return false;
            if (first.CALTETIXStationDropLoopCurrent != second.CALTETIXStationDropLoopCurrent) return false;
            if (first.CALTETIXStationStutterDialTone != second.CALTETIXStationStutterDialTone) return false;
            if (first.CALTETIXStationHotDeskEnabled != second.CALTETIXStationHotDeskEnabled) return false;
            if (first.StandardSetTemplateGUID != second.StandardSetTemplateGUID) return false;
            // VersionStamp is never compared, so two rows that differ only in their version stamp
            // still match.
            return true;
        }
    }
    
    /// <summary>
    /// Adds only GetHelper to its base class.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new helper on every call, so callers share no helper state.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
