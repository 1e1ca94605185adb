/*
 * Holds one row of the Class_Of_Restriction_Name table, whose single data column has the same name
 * as the table, and compares two rows field by field. The table name differs from the namespace
 * name. The strings in both attribute sets must stay equal to those in SchemaDef and SchemaName.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ClassOfRestrictionName
{
    // Maps to the table [ClassOfRestrictionName] in the database
    //
    // DTO definition for database table::  ClassOfRestrictionName
    //
    #region DTOBasic definition

    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("Class_Of_Restriction_Name")]
    [TableName("Class_Of_Restriction_Name")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Class_Of_Restriction_Name")]
        [Unique.Lib.NPoco.Column("Class_Of_Restriction_Name")]
        public string ClassOfRestrictionName { get; set; }

        /// <summary>
        /// Shallow copy; the Guid and the immutable string mean the copy and the original change
        /// independently.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    #endregion

    #region Comparison methods
    public class Compare
    {
        /// <summary>
        /// Neither row may be null. Names compare case-sensitively, and two null names count as
        /// equal.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.ClassOfRestrictionName != second.ClassOfRestrictionName) return false;
            return true;
        }
    }
    #endregion
}
