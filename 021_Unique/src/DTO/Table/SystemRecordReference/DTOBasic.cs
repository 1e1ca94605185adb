// DTO file for table SystemRecordReference
namespace Unique.DTO.Table.SystemRecordReference
{
    using Unique.Utilities.DTO.Reflection;
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;

    /// <summary>
    /// Maps one SystemRecordReference row for both the reflection helpers and the NPoco mapper.
    /// Each property's two Column attributes must agree, because ExplicitColumns maps nothing that
    /// lacks the NPoco attribute.
    /// </summary>
    [Serializable]
    [TableOrView("SystemRecordReference")]
    [TableName("SystemRecordReference")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID {get;set;}

        /// <summary>
        /// UserGUID is the only nullable property, so a row can exist without a user. GUID,
        /// AddSource and CreateDateTime, being value types, always hold a value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("UserGUID")]
        [Unique.Lib.NPoco.Column("UserGUID")]
        public Guid? UserGUID {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("SchemaKey")]
        [Unique.Lib.NPoco.Column("SchemaKey")]
        public string SchemaKey {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("LookupKey")]
        [Unique.Lib.NPoco.Column("LookupKey")]
        public string LookupKey {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("AddSource")]
        [Unique.Lib.NPoco.Column("AddSource")]
        public byte AddSource {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("CreateDateTime")]
        [Unique.Lib.NPoco.Column("CreateDateTime")]
        public DateTime CreateDateTime {get;set;}

        /// <summary>
        /// Row-version column held as a long and flagged NotUpdateable; Compare skips it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("VersionStamp")]
        [NotUpdateable]
        [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
        public long VersionStamp {get;set;}

        /// <summary>
        /// Shallow copy. The two strings are shared but immutable, so later edits to either object
        /// stay separate.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) MemberwiseClone();
        }
    }
}
