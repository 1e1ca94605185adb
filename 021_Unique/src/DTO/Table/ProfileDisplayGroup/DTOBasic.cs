/*
 * Maps one ProfileDisplayGroup row through NPoco-style attributes, keyed by its single GUID
 * column, and also implements GUIDField. ProfileGUID and DisplayKey are plain columns here, so
 * nothing in this mapping stops two rows from sharing them. Copy is a shallow clone, enough since
 * members are Guid, string or bool.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.ProfileDisplayGroup
{
    /// <summary>
    /// This class encapsulates one row in the "ProfileDisplayGroup" table.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("ProfileDisplayGroup")]
    [TableName    ("ProfileDisplayGroup")]
    [PrimaryKey   ("GUID")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        #region View column list

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ProfileGUID")]
        [Column("ProfileGUID")]
        public Guid ProfileGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("DisplayKey")]
        [Column("DisplayKey")]
        public string DisplayKey { get; set; }

        /// <summary>
        /// The column name Use_Custom_Display differs from the property name; use
        /// SchemaDef.FdUseCustomDisplay in SQL.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Use_Custom_Display")]
        [Column("Use_Custom_Display")]
        public bool UseCustomDisplay { get; set; }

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
