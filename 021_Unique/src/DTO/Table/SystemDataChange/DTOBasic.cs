// DTO file for table SystemDataChange
namespace Unique.DTO.Table.SystemDataChange
{
    using Unique.Utilities.DTO.Reflection;
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;

    /// <summary>
    /// The two Column attributes on each property must name the same database column.
    /// ExplicitColumns leaves any property without the NPoco attribute unmapped by that mapper.
    /// </summary>
    [Serializable]
    [TableOrView("SystemDataChange")]
    [TableName("SystemDataChange")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("SystemRecordReferenceGUID")]
        [Unique.Lib.NPoco.Column("SystemRecordReferenceGUID")]
        public Guid SystemRecordReferenceGUID {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("UserGUID")]
        [Unique.Lib.NPoco.Column("UserGUID")]
        public Guid UserGUID {get;set;}

        /// <summary>
        /// Held as a non-nullable DateTime, so a new instance starts at DateTime.MinValue until a
        /// value is set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("ActivityDateTime")]
        [Unique.Lib.NPoco.Column("ActivityDateTime")]
        public DateTime ActivityDateTime {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("ChangeType")]
        [Unique.Lib.NPoco.Column("ChangeType")]
        public byte ChangeType {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("ChangeSource")]
        [Unique.Lib.NPoco.Column("ChangeSource")]
        public byte ChangeSource {get;set;}

        [Unique.Utilities.DTO.Reflection.Column("ChangeStatus")]
        [Unique.Lib.NPoco.Column("ChangeStatus")]
        public byte ChangeStatus {get;set;}

        /// <summary>
        /// VersionStamp has no plain NPoco Column attribute. VersionColumn with RowVersion marks it
        /// to the mapper as a row-version column, NotUpdateable marks it for the reflection
        /// helpers, and the value is held as a long.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("VersionStamp")]
        [NotUpdateable]
        [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
        public long VersionStamp {get;set;}

        /// <summary>
        /// Shallow copy; every field here is a value type, so the copy shares nothing mutable with
        /// the source.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) MemberwiseClone();
        }
    }
}
