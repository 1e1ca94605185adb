/*
 * Maps one ProfileFieldRequired row through NPoco-style attributes, with ProfileGUID, TableName
 * and FieldName as the primary key. GUID is mapped and exposed through GUIDField but is not part
 * of the key. Compare.IsMatch compares the other five columns and leaves VersionStamp out.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.ProfileFieldRequired
{
    /// <summary>
    /// This class encapsulates one row in the "ProfileFieldRequired" table.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("ProfileFieldRequired")]
    [TableName    ("ProfileFieldRequired")]
    [PrimaryKey   ("FieldName,ProfileGUID,TableName")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        #region View column list

        /// <summary>
        /// Not marked PrimaryKey, so the mapper's key is the three columns below and not this
        /// value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("ProfileGUID")]
        [Column("ProfileGUID")]
        public Guid ProfileGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("TableName")]
        [Column("TableName")]
        public string TableName { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("FieldName")]
        [Column("FieldName")]
        public string FieldName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Required")]
        [Column("Required")]
        public bool Required { get; set; }

        /// <summary>
        /// Mapped through VersionColumn with the RowVersion type instead of Column, so its value
        /// comes from the database's row version and not from code; it is also marked
        /// NotUpdateable.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("VersionStamp")]
        [Unique.Utilities.DTO.Reflection.NotUpdateable]
        [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
        public long VersionStamp { get; set; }

        #endregion

        #region Extended column list & definitions

        #endregion

        #region Methods

        /// <summary>
        /// Make a duplication to this record
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }

        #endregion
    }
}
