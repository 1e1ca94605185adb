/*
 * Holds one row of the CiscoUserLocale table and compares two rows. Each column carries two
 * attribute sets, one for Unique.Utilities.DTO.Reflection and one for the NPoco layer, and both
 * must name the same column. Compare.IsMatch checks all three mapped fields.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.CiscoUserLocale
{
    // Maps to the table [CiscoUserLocale] in the database
    //
    // DTO definition for database table::  CiscoUserLocale
    //
    #region DTOBasic definition

    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("CiscoUserLocale")]
    [TableName("CiscoUserLocale")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public System.Guid SwitchGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("User_Locale")]
        [Unique.Lib.NPoco.Column("User_Locale")]
        public string UserLocale { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. The fields are two Guids and an immutable string,
        /// so setting a property on the copy leaves the original unchanged.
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
        /// Both arguments must be non-null, or the first field read throws NullReferenceException.
        /// UserLocale is compared case-sensitively, so "abc" and "ABC" differ, while two null
        /// locales match.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SwitchGUID != second.SwitchGUID) return false;
            if (first.UserLocale != second.UserLocale) return false;
            return true;
        }
    }
    #endregion
}
