/*
 * Describes the FileAttachments table. Each row is keyed by GUID and carries a RelatedRecordGUID,
 * a file name, two integer sizes, the file bytes in FileBinary and an ExternalPath string.
 * SchemaDef and SchemaName expose the column names, DTOBasic maps a row, Compare checks two rows
 * while leaving FileBinary out, and Query returns a new InstanceTableQuery over DTOBasic and
 * SchemaName.
 */
namespace Unique.DTO.Table.FileAttachments
{
    #region Includes
		using System;
        using Unique.CoreBase.Root.DAOCore.DAODataCommand;
        using Unique.CoreBase.DTO;
		using DTOReflection = Unique.Utilities.DTO.Reflection;
        using Unique.Lib.NPoco;
    #endregion
    #region SQL statements
    #endregion
    public class SchemaDef
    {
        public const string TableOrViewName = "FileAttachments";
        public const string FdGUID = "GUID";
        public const string FdRelatedRecordGUID = "RelatedRecordGUID";
        public const string FdFileName = "File_Name";
        public const string FdOriginalFileSize = "Original_File_Size";
        public const string FdCompressedFileSize = "Compressed_File_Size";
        public const string FdFileBinary = "FileBinary";
        public const string FdExternalPath = "ExternalPath";
    }

    public class SchemaName 
    {
        public string TableOrViewName()
        {
            return "FileAttachments";
        }
        public string FnGUID(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"GUID"}" : "GUID";
        }
        public string FnRelatedRecordGUID(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"RelatedRecordGUID"}" : "RelatedRecordGUID";
        }
        public string FnFileName(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"File_Name"}" : "File_Name";
        }
        public string FnOriginalFileSize(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Original_File_Size"}" : "Original_File_Size";
        }
        public string FnCompressedFileSize(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Compressed_File_Size"}" : "Compressed_File_Size";
        }
        public string FnFileBinary(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"FileBinary"}" : "FileBinary";
        }
        public string FnExternalPath(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"ExternalPath"}" : "ExternalPath";
        }
    }
    [Serializable]
    [DTOReflection.TableOrView(nameof(FileAttachments))]
    [TableName(nameof(FileAttachments))]
    [PrimaryKey(nameof(GUID))]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region Controls
            #region dgView Controls
            #endregion
        #endregion
        #region Primary Columns
        #endregion
        #region Foreign Columns
        #endregion
        #region DataBinding Columns
            #region dgView Links
            #endregion
        #endregion
        #region Custom Variables

        #endregion
        #region Database Fields
        [DTOReflection.PrimaryKey]
        [DTOReflection.Column(nameof(GUID))]
        [Column(nameof(GUID))]
        public Guid GUID {get; set; }
        [DTOReflection.Column(nameof(RelatedRecordGUID))]
        [Column(nameof(RelatedRecordGUID))]
        public Guid RelatedRecordGUID {get; set; }
        [DTOReflection.Column("File_Name")]
        [Column("File_Name")]
        public string FileName {get; set; }
        /// <summary>
        /// Both sizes are int, which caps each at 2,147,483,647. Nothing in this class checks
        /// either size against FileBinary.Length.
        /// </summary>
        [DTOReflection.Column("Original_File_Size")]
        [Column("Original_File_Size")]
        public int OriginalFileSize {get; set; }
        [DTOReflection.Column("Compressed_File_Size")]
        [Column("Compressed_File_Size")]
        public int CompressedFileSize {get; set; }
        /// <summary>
        /// A reference-type array, so null and an empty array are distinct states. Copy shares the
        /// array instead of duplicating it.
        /// </summary>
        [DTOReflection.Column(nameof(FileBinary))]
        [Column(nameof(FileBinary))]
        public byte[] FileBinary {get; set; }
        [DTOReflection.Column(nameof(ExternalPath))]
        [Column(nameof(ExternalPath))]
        public string ExternalPath {get; set; }
        #endregion
        #region Copy From Table
        /// <summary>
        /// MemberwiseClone copies the FileBinary reference, not the bytes, so writing into
        /// copy.FileBinary[0] also changes the original's data. Assign a new array instead of
        /// editing the shared one when the two objects must stay apart.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
        #endregion
    }

    public class Compare 
    {
        /// <summary>
        /// FileBinary is not compared, so two rows that differ only in their stored bytes count as
        /// a match. The other six values are compared in order, with false returned at the first
        /// difference. Both arguments must be non-null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.RelatedRecordGUID != second.RelatedRecordGUID) return false;
            // String != is an ordinal, case-sensitive value comparison, so Report.pdf and
            // report.pdf differ. ExternalPath is compared the same way.
            if (first.FileName != second.FileName) return false;
            if (first.OriginalFileSize != second.OriginalFileSize) return false;
            if (first.CompressedFileSize != second.CompressedFileSize) return false;
            if (first.ExternalPath != second.ExternalPath) return false;
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call returns a separate helper instance.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
