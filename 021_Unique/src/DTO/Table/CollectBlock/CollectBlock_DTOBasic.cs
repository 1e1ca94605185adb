/*
 * Holds one row of the CollectBlock table: a GUID key, a CollectSessionGUID, a block sequence
 * number, a start date, an optional end date, and the name, path and optional creation and
 * modified dates of a remote file. Compare.IsMatch tests all nine fields in declaration order and
 * stops at the first difference. Copy duplicates a row for editing without touching the original.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.CollectBlock
{
    // Maps to the table [CollectBlock] in the database
    //
    // DTO definition for database table::  CollectBlock
    //
    #region DTOBasic definition

    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("CollectBlock")]
    [TableName("CollectBlock")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CollectSessionGUID")]
        [Unique.Lib.NPoco.Column("CollectSessionGUID")]
        public System.Guid CollectSessionGUID { get; set; }
        /// <summary>
        /// A 32-bit int mapped to Block_Sequence_Number. Unlike the nullable dates below, it cannot
        /// be null and defaults to 0 on a new object.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Block_Sequence_Number")]
        [Unique.Lib.NPoco.Column("Block_Sequence_Number")]
        public System.Int32 BlockSequenceNumber { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Block_Start_Date")]
        [Unique.Lib.NPoco.Column("Block_Start_Date")]
        public System.DateTime BlockStartDate { get; set; }
        /// <summary>
        /// BlockEndDate is nullable, while BlockStartDate is not. A new object therefore starts
        /// with DateTime.MinValue as its start date and null as its end date.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Block_End_Date")]
        [Unique.Lib.NPoco.Column("Block_End_Date")]
        public System.DateTime? BlockEndDate { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Remote_File_Name")]
        [Unique.Lib.NPoco.Column("Remote_File_Name")]
        public string RemoteFileName { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Remote_File_Creation_Date")]
        [Unique.Lib.NPoco.Column("Remote_File_Creation_Date")]
        public System.DateTime? RemoteFileCreationDate { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Remote_File_Modified_Date")]
        [Unique.Lib.NPoco.Column("Remote_File_Modified_Date")]
        public System.DateTime? RemoteFileModifiedDate { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Remote_File_Path")]
        [Unique.Lib.NPoco.Column("Remote_File_Path")]
        public string RemoteFilePath { get; set; }

        /// <summary>
        /// Shallow copy. Guids, ints, DateTimes and strings are all value types or immutable, so
        /// later changes to either object do not reach the other.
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
        /// Both rows must be non-null, or the first field read throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.CollectSessionGUID != second.CollectSessionGUID) return false;
            if (first.BlockSequenceNumber != second.BlockSequenceNumber) return false;
            // DateTime equality compares ticks only and ignores Kind, so the same clock value
            // stored as Utc and as Local counts as a match.
            if (first.BlockStartDate != second.BlockStartDate) return false;
            // For nullable dates, null matches only null, and any set date differs from null.
            if (first.BlockEndDate != second.BlockEndDate) return false;
            // String fields compare ordinally and case-sensitively. A null name differs from an
            // empty one.
            if (first.RemoteFileName != second.RemoteFileName) return false;
            if (first.RemoteFileCreationDate != second.RemoteFileCreationDate) return false;
            if (first.RemoteFileModifiedDate != second.RemoteFileModifiedDate) return false;
            if (first.RemoteFilePath != second.RemoteFilePath) return false;
            return true;
        }
    }
    #endregion
}
