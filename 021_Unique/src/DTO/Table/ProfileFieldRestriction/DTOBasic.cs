/*
 * Maps one ProfileFieldRestriction row through NPoco-style attributes: four bool columns for one
 * field of one table under one profile. The key is ProfileGUID, Table_Name and Field_Name, listed
 * by column name in the class-level PrimaryKey string. Compare.IsMatch compares all seven
 * properties, and Copy's shallow clone is sufficient because members are Guid, string or bool.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.ProfileFieldRestriction
{
    /// <summary>
    /// This class encapsulates one row in the "ProfileFieldRestriction" table.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("ProfileFieldRestriction")]
    [TableName    ("ProfileFieldRestriction")]
    [PrimaryKey   ("Field_Name,ProfileGUID,Table_Name")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
    {
        #region View column list

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("ProfileGUID")]
        [Column("ProfileGUID")]
        public Guid ProfileGUID { get; set; }

        /// <summary>
        /// The TableName property maps to the Table_Name column; the PrimaryKey string and any SQL
        /// must use the column spelling.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("Table_Name")]
        [Column("Table_Name")]
        public string TableName { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("Field_Name")]
        [Column("Field_Name")]
        public string FieldName { get; set; }

        /// <summary>
        /// Each of the four Restrict flags is a plain bool, so an unset flag reads as false on a
        /// new instance.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Restrict_Global_Changing")]
        [Column("Restrict_Global_Changing")]
        public bool RestrictGlobalChanging { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Restrict_Order_Changing")]
        [Column("Restrict_Order_Changing")]
        public bool RestrictOrderChanging { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Restrict_Order_Viewing")]
        [Column("Restrict_Order_Viewing")]
        public bool RestrictOrderViewing { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Restrict_Reporting")]
        [Column("Restrict_Reporting")]
        public bool RestrictReporting { get; set; }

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
