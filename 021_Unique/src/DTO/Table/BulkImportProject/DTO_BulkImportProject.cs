/*
 * Describes the bulk import project table in three layers: SchemaDef holds the table and column
 * names as constants, SchemaName returns those names at run time with an optional table prefix,
 * and DTOBasic carries one row, mapped through both the project's and NPoco's attributes from the
 * same constants. Compare.IsMatch tests all six properties for equality, Copy duplicates a row,
 * and Query.GetHelper gives a new InstanceTableQuery built from DTOBasic and SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BulkImportProject
{
    /// <summary>
    /// The attributes on DTOBasic and every SchemaName method read these constants, so a rename
    /// here changes all of them together; each string must match the database name exactly.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "BulkImportProject";
        public const string FdGUID = "GUID";
        public const string FdImportProjectIdentifier = "Import_Project_Identifier";
        public const string FdImportType = "Import_Type";
        public const string FdExistingRecordAction = "Existing_Record_Action";
        public const string FdImportProjectCreationDateTime = "Import_Project_Creation_Date_Time";
        public const string FdImportProcessNotes = "Import_Process_Notes";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return SchemaDef.TableOrViewName; }
        /// <summary>
        /// With includeTableName true the name is qualified: FnGUID(true) gives
        /// "BulkImportProject.GUID" while FnGUID() gives "GUID"; every Fn method below follows the
        /// same pattern.
        /// </summary>
        public string FnGUID(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdGUID; }
        public string FnImportProjectIdentifier(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdImportProjectIdentifier; }
        public string FnImportType(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdImportType; }
        public string FnExistingRecordAction(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdExistingRecordAction; }
        public string FnImportProjectCreationDateTime(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdImportProjectCreationDateTime; }
        public string FnImportProcessNotes(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdImportProcessNotes; }
    }

    [NPoco.ExplicitColumns]
    [Serializable()]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(SchemaDef.FdGUID)]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        
        [Column(SchemaDef.FdImportProjectIdentifier)]
        [NPoco.Column(SchemaDef.FdImportProjectIdentifier)]
        public string ImportProjectIdentifier { get; set; }
        
        /// <summary>
        /// ImportType is a short and ExistingRecordAction a byte, both non-nullable, so a new
        /// DTOBasic starts them at 0 and no enum limits their values.
        /// </summary>
        [Column(SchemaDef.FdImportType)]
        [NPoco.Column(SchemaDef.FdImportType)]
        public short ImportType { get; set; }
        
        [Column(SchemaDef.FdExistingRecordAction)]
        [NPoco.Column(SchemaDef.FdExistingRecordAction)]
        public byte ExistingRecordAction { get; set; }
        
        /// <summary>
        /// Non-nullable, unlike the timestamps on the bulk import file row, so a new instance holds
        /// DateTime.MinValue until set.
        /// </summary>
        [Column(SchemaDef.FdImportProjectCreationDateTime)]
        [NPoco.Column(SchemaDef.FdImportProjectCreationDateTime)]
        public DateTime ImportProjectCreationDateTime { get; set; }
        
        [Column(SchemaDef.FdImportProcessNotes)]
        [NPoco.Column(SchemaDef.FdImportProcessNotes)]
        public string ImportProcessNotes { get; set; }
        

        /// <summary>
        /// Shallow copy is enough because every field is a value type or an immutable string.
        /// </summary>
        public DTOBasic Copy()
        {
	        return (DTOBasic)MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Returns false at the first differing property; DateTime equality compares ticks only and
        /// ignores Kind, and string comparison is ordinal and case-sensitive.
        /// </summary>
        public static Boolean IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.ImportProjectIdentifier != second.ImportProjectIdentifier) return false;
            if (first.ImportType != second.ImportType) return false;
            if (first.ExistingRecordAction != second.ExistingRecordAction) return false;
            if (first.ImportProjectCreationDateTime != second.ImportProjectCreationDateTime) return false;
            if (first.ImportProcessNotes != second.ImportProcessNotes) return false;
            return true;
        }
    }

    public class Query: CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Creates a new helper instance on every call.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
