/*
 * Maps one ProfileDisplayField row through NPoco-style attributes, with four columns forming the
 * composite key: ProfileGUID, DisplayKey, Table_Name and Field_Name. Several properties differ
 * from their column names (TableName maps to Table_Name), so SQL must use SchemaDef or SchemaName
 * rather than property names. Compare.IsMatch checks all nine properties, and Copy is a shallow
 * clone, enough because every member is a value type or string.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.ProfileDisplayField
{
    /// <summary>
    /// This class encapsulates one row in the "ProfileDisplayField" table.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("ProfileDisplayField")]
    [TableName    ("ProfileDisplayField")]
    [PrimaryKey   ("DisplayKey,Field_Name,ProfileGUID,Table_Name")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
    {
        #region View column list

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("ProfileGUID")]
        [Column("ProfileGUID")]
        public Guid ProfileGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("DisplayKey")]
        [Column("DisplayKey")]
        public string DisplayKey { get; set; }

        /// <summary>
        /// The class-level PrimaryKey string lists database column names such as Table_Name, not
        /// property names, so it must be kept in step with these Column attributes.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("Table_Name")]
        [Column("Table_Name")]
        public string TableName { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("Field_Name")]
        [Column("Field_Name")]
        public string FieldName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Read_Only")]
        [Column("Read_Only")]
        public bool ReadOnly { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Visible")]
        [Column("Visible")]
        public bool Visible { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Position")]
        [Column("Position")]
        public int Position { get; set; }

        /// <summary>
        /// Nullable, unlike Position: a row may carry no width, so readers must handle null rather
        /// than assume 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Column_Width")]
        [Column("Column_Width")]
        public int? ColumnWidth { get; set; }

        /// <summary>
        /// Three-valued: null is distinct from false, and IsMatch treats a null on one side and
        /// false on the other as a mismatch.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Hidden_In_Search")]
        [Column("Hidden_In_Search")]
        public bool? HiddenInSearch { get; set; }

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
