/*
 * Holds one row of the CollectErrorLog table: a GUID key, a RawRecordGUID and an error message.
 * The file also defines SchemaDef with the table and column names as constants. Compare.IsMatch
 * checks all three fields.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.CollectErrorLog
{
    // Maps to the table [CollectErrorLog] in the database
    //
    // DTO definition for database table::  CollectErrorLog
    //
    #region DTOBasic definition

    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("CollectErrorLog")]
    [TableName("CollectErrorLog")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("RawRecordGUID")]
        [Unique.Lib.NPoco.Column("RawRecordGUID")]
        public System.Guid RawRecordGUID { get; set; }
        /// <summary>
        /// Error_Message maps to a string that may be null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Error_Message")]
        [Unique.Lib.NPoco.Column("Error_Message")]
        public string ErrorMessage { get; set; }

        /// <summary>
        /// Shallow copy; the Guids and the immutable string leave the copy independent.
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
        /// Neither row may be null. Messages compare ordinally and case-sensitively, so text
        /// differing only in case or whitespace does not match.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.RawRecordGUID != second.RawRecordGUID) return false;
            if (first.ErrorMessage != second.ErrorMessage) return false;
            return true;
        }
    }
    #endregion

    #region SchemaDef
    /// <summary>
    /// Constants matching the DTOBasic column attributes. Being const, they are compiled into
    /// callers, so changes need a rebuild of those callers.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "CollectErrorLog";
        public const string FdGUID = "GUID";
        public const string FdRawRecordGUID = "RawRecordGUID";
        public const string FdErrorMessage = "Error_Message";
    }
    #endregion
}
