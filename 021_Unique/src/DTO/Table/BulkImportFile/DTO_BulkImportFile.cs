/*
 * Maps one row of the bulk import file table onto DTOBasic through two parallel attribute sets,
 * the project's own TableOrView, PrimaryKey and Column attributes and the NPoco ones, both fed
 * from the same SchemaDef constants so the two mappings name identical columns. Compare.IsMatch
 * checks all nine properties for equality, Copy makes a shallow duplicate, and Query.GetHelper
 * hands out a new InstanceTableQuery typed on DTOBasic and SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BulkImportFile
{
    /// <summary>
    /// With NPoco.ExplicitColumns, NPoco maps only properties that carry NPoco.Column, so a
    /// property added without that attribute is neither read nor written by NPoco.
    /// </summary>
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
        
        [Column(SchemaDef.FdBulkImportProjectGUID)]
        [NPoco.Column(SchemaDef.FdBulkImportProjectGUID)]
        public Guid BulkImportProjectGUID { get; set; }
        
        [Column(SchemaDef.FdImportProjectFileName)]
        [NPoco.Column(SchemaDef.FdImportProjectFileName)]
        public string ImportProjectFileName { get; set; }
        
        [Column(SchemaDef.FdImportProjectFolderPath)]
        [NPoco.Column(SchemaDef.FdImportProjectFolderPath)]
        public string ImportProjectFolderPath { get; set; }
        
        /// <summary>
        /// Nullable, like the four timestamps below, so a column with no value reads back as null
        /// rather than Guid.Empty or DateTime.MinValue.
        /// </summary>
        [Column(SchemaDef.FdSetTemplateGUID)]
        [NPoco.Column(SchemaDef.FdSetTemplateGUID)]
        public Guid? SetTemplateGUID { get; set; }
        
        [Column(SchemaDef.FdUploadStartDateTime)]
        [NPoco.Column(SchemaDef.FdUploadStartDateTime)]
        public DateTime? UploadStartDateTime { get; set; }
        
        [Column(SchemaDef.FdUploadCompletionDateTime)]
        [NPoco.Column(SchemaDef.FdUploadCompletionDateTime)]
        public DateTime? UploadCompletionDateTime { get; set; }
        
        [Column(SchemaDef.FdImportStartDateTime)]
        [NPoco.Column(SchemaDef.FdImportStartDateTime)]
        public DateTime? ImportStartDateTime { get; set; }
        
        [Column(SchemaDef.FdImportCompletionDateTime)]
        [NPoco.Column(SchemaDef.FdImportCompletionDateTime)]
        public DateTime? ImportCompletionDateTime { get; set; }
        

        /// <summary>
        /// MemberwiseClone is shallow, but every field here is a value type, a nullable value type
        /// or an immutable string, so editing the copy never changes the original.
        /// </summary>
        public DTOBasic Copy()
        {
	        return (DTOBasic)MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Stops at the first differing property; strings use == (ordinal, case-sensitive),
        /// nullable members treat two nulls as equal and null against a value as different, and a
        /// null argument throws NullReferenceException.
        /// </summary>
        public static Boolean IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.BulkImportProjectGUID != second.BulkImportProjectGUID) return false;
            if (first.ImportProjectFileName != second.ImportProjectFileName) return false;
            if (first.ImportProjectFolderPath != second.ImportProjectFolderPath) return false;
            if (first.SetTemplateGUID != second.SetTemplateGUID) return false;
            if (first.UploadStartDateTime != second.UploadStartDateTime) return false;
            if (first.UploadCompletionDateTime != second.UploadCompletionDateTime) return false;
            if (first.ImportStartDateTime != second.ImportStartDateTime) return false;
            if (first.ImportCompletionDateTime != second.ImportCompletionDateTime) return false;
            return true;
        }
    }

    public class Query: CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new helper on each call.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
