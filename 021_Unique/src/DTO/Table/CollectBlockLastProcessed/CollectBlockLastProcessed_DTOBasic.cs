/*
 * Holds one row of the CollectBlockLastProcessed table: a GUID key, a CollectBlockGUID and a
 * MatchSourceGUID, a 64-bit last record sequence, a processed date and time, and an Is_Finalized
 * flag. No field here is nullable. Compare.IsMatch checks all six fields.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.CollectBlockLastProcessed
{
    // Maps to the table [CollectBlockLastProcessed] in the database
    //
    // DTO definition for database table::  CollectBlockLastProcessed
    //
    #region DTOBasic definition

    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("CollectBlockLastProcessed")]
    [TableName("CollectBlockLastProcessed")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CollectBlockGUID")]
        [Unique.Lib.NPoco.Column("CollectBlockGUID")]
        public System.Guid CollectBlockGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("MatchSourceGUID")]
        [Unique.Lib.NPoco.Column("MatchSourceGUID")]
        public System.Guid MatchSourceGUID { get; set; }
        /// <summary>
        /// A 64-bit value, whereas CollectBlock.BlockSequenceNumber is 32-bit. Code moving values
        /// between them must respect the wider range.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Last_Record_Sequence")]
        [Unique.Lib.NPoco.Column("Last_Record_Sequence")]
        public System.Int64 LastRecordSequence { get; set; }
        /// <summary>
        /// The property name ProcessedDateandTime keeps the database's lowercase "and", taken from
        /// Processed_Date_and_Time.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Processed_Date_and_Time")]
        [Unique.Lib.NPoco.Column("Processed_Date_and_Time")]
        public System.DateTime ProcessedDateandTime { get; set; }
        /// <summary>
        /// A non-nullable bool, so a new object starts as false.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Is_Finalized")]
        [Unique.Lib.NPoco.Column("Is_Finalized")]
        public bool IsFinalized { get; set; }

        /// <summary>
        /// Shallow copy of value-type fields only, so the result is independent.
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
        /// Neither row may be null. Fields are tested in declaration order, with a false result at
        /// the first mismatch.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.CollectBlockGUID != second.CollectBlockGUID) return false;
            if (first.MatchSourceGUID != second.MatchSourceGUID) return false;
            if (first.LastRecordSequence != second.LastRecordSequence) return false;
            // DateTime equality uses ticks and ignores Kind.
            if (first.ProcessedDateandTime != second.ProcessedDateandTime) return false;
            if (first.IsFinalized != second.IsFinalized) return false;
            return true;
        }
    }
    #endregion
}
