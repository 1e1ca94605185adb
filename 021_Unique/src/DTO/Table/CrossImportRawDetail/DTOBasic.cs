/*
 * Describes the CrossImportRawDetail table in several linked ways and adds helpers around its row
 * type. SchemaDef holds the table and column names as constants. SchemaName turns each constant
 * into a column name, optionally prefixed with the table name. DTOBasic is one row, with each
 * property tagged by two parallel sets of column attributes that carry the same names. Compare
 * checks two rows column by column, and Query hands out a helper that pairs DTOBasic with
 * SchemaName. Adding a column means updating the constant, the Fn method, the property with both
 * attributes and the Compare check, all with the same name.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using static Unique.Utilities.Extensions;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.CrossImportRawDetail
{
    /// <summary>
    /// Each constant must equal the string in the matching DTOBasic Column attributes, because
    /// SchemaName builds names from these constants while the mappers read the attribute strings.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "CrossImportRawDetail";
        public const string FdGUID = "GUID";
        public const string FdCrossConnectGUID = "CrossConnectGUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdBuildingName = "Building_Name";
        public const string FdTerminalName = "Terminal_Name";
        public const string FdTerminalPosition = "Terminal_Position";
        public const string FdConnectionName = "Connection_Name";
        public const string FdConnectionPathNumber = "Connection_Path_Number";
        public const string FdPathPosition = "Path_Position";
        public const string FdChannelNumber = "Channel_Number";
        public const string FdPathUsageGUID = "PathUsageGUID";
        public const string FdImportStatus = "Import_Status";
        public const string FdImportNotes = "Import_Notes";
    }

    /// <summary>
    /// Instance methods that return column names: FnImportStatus() gives "Import_Status", while
    /// FnImportStatus(true) gives "CrossImportRawDetail.Import_Status".
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns its own literal rather than SchemaDef.TableOrViewName, so renaming the table
        /// means changing both places to keep qualified names in step.
        /// </summary>
        public string TableOrViewName()
        {
            return "CrossImportRawDetail";
        }

        /// <summary>
        /// Pattern shared by every Fn method below: start from the SchemaDef constant and prepend
        /// the table name and a dot only when includeTableName is true. No quoting or brackets are
        /// added, so the name is returned exactly as stored in the constant.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdGUID;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public string FnCrossConnectGUID(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdCrossConnectGUID;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public string FnSiteGUID(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdSiteGUID;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public string FnBuildingName(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdBuildingName;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public string FnTerminalName(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdTerminalName;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public string FnTerminalPosition(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdTerminalPosition;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public string FnConnectionName(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdConnectionName;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public string FnConnectionPathNumber(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdConnectionPathNumber;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public string FnPathPosition(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdPathPosition;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public string FnChannelNumber(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdChannelNumber;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public string FnPathUsageGUID(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdPathUsageGUID;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public string FnImportStatus(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdImportStatus;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public string FnImportNotes(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdImportNotes;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
    }

    /// <summary>
    /// TableOrView and the Reflection PrimaryKey and Column attributes serve the project's
    /// reflection layer, while TableName and the NPoco PrimaryKey and Column attributes serve
    /// NPoco. With NPoco's ExplicitColumns, only properties carrying its Column attribute are
    /// mapped, so a new property needs that attribute as well as the Reflection one.
    /// </summary>
    [Serializable]
    [TableOrView("CrossImportRawDetail")]
    [TableName("CrossImportRawDetail")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region Column Fields
        /// <summary>
        /// GUID is the primary key for both attribute sets. As a non-nullable Guid, it is
        /// Guid.Empty on a new instance until it is assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// CrossConnectGUID and SiteGUID are non-nullable, so the DTO always holds a value for
        /// them, which is Guid.Empty if they are never set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CrossConnectGUID")]
        [Unique.Lib.NPoco.Column("CrossConnectGUID")]
        public Guid CrossConnectGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Building_Name")]
        [Unique.Lib.NPoco.Column("Building_Name")]
        public string BuildingName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Terminal_Name")]
        [Unique.Lib.NPoco.Column("Terminal_Name")]
        public string TerminalName { get; set; }

        /// <summary>
        /// The nullable ints keep null distinct from 0, so in Compare a null TerminalPosition and a
        /// TerminalPosition of 0 count as different.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Terminal_Position")]
        [Unique.Lib.NPoco.Column("Terminal_Position")]
        public int? TerminalPosition { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Connection_Name")]
        [Unique.Lib.NPoco.Column("Connection_Name")]
        public string ConnectionName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Connection_Path_Number")]
        [Unique.Lib.NPoco.Column("Connection_Path_Number")]
        public int? ConnectionPathNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Path_Position")]
        [Unique.Lib.NPoco.Column("Path_Position")]
        public int? PathPosition { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Channel_Number")]
        [Unique.Lib.NPoco.Column("Channel_Number")]
        public int? ChannelNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("PathUsageGUID")]
        [Unique.Lib.NPoco.Column("PathUsageGUID")]
        public Guid? PathUsageGUID { get; set; }

        /// <summary>
        /// ImportStatus is a nullable byte, so it holds either null or a value from 0 to 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Import_Status")]
        [Unique.Lib.NPoco.Column("Import_Status")]
        public byte? ImportStatus { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Import_Notes")]
        [Unique.Lib.NPoco.Column("Import_Notes")]
        public string ImportNotes { get; set; }
        #endregion

        #region Interface Implementations
        /// <summary>
        /// Makes a shallow copy with MemberwiseClone. Guid, int? and byte? values are copied, and
        /// the string fields share references, which is harmless because strings are immutable.
        /// Assigning to the copy's properties leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
        #endregion
    }

    public class Compare
    {
        /// <summary>
        /// Returns false at the first column that differs, and true only when all thirteen columns
        /// match. Both arguments must be non-null, because reading first.GUID or second.GUID on
        /// null throws NullReferenceException. Strings use ordinal, case-sensitive equality, so
        /// "Term A" and "term a" differ, while two nulls match. Nullable columns match when both
        /// are null or both hold equal values.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.CrossConnectGUID != second.CrossConnectGUID)
                return false;
            if (first.SiteGUID != second.SiteGUID)
                return false;
            if (first.BuildingName != second.BuildingName)
                return false;
            if (first.TerminalName != second.TerminalName)
                return false;
            if (first.TerminalPosition != second.TerminalPosition)
                return false;
            if (first.ConnectionName != second.ConnectionName)
                return false;
            if (first.ConnectionPathNumber != second.ConnectionPathNumber)
                return false;
            if (first.PathPosition != second.PathPosition)
                return false;
            if (first.ChannelNumber != second.ChannelNumber)
                return false;
            if (first.PathUsageGUID != second.PathUsageGUID)
                return false;
            if (first.ImportStatus != second.ImportStatus)
                return false;
            if (first.ImportNotes != second.ImportNotes)
                return false;
            return true;
        }
    }

    /// <summary>
    /// Inherits the shared table-query behaviour for DTOBasic. GetHelper builds a new
    /// InstanceTableQuery on each call, typed with DTOBasic and this namespace's SchemaName.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
