/*
 * Maps one row of the ArchiveAggregateList view onto a serializable object, with column names read
 * from SchemaDef. A row holds a call type with its total calls, cost and duration.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.ArchiveAggregateList
{
    /// <summary>
    /// Implements IDTOBase only; SchemaDef lists no GUID column, and GUIDField is not implemented.
    /// </summary>
    [Serializable()]
    [TableName(ArchiveAggregateList.SchemaDef.TableOrViewName)]
    [TableOrView(ArchiveAggregateList.SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        [Unique.Lib.NPoco.Column(ArchiveAggregateList.SchemaDef.FdCallType)]
        [Unique.Utilities.DTO.Reflection.Column(ArchiveAggregateList.SchemaDef.FdCallType)]
        public string CallType { get; set; }

        /// <summary>
        /// A nullable int, decimal and double hold the three totals, so each can be null when no
        /// value is present.
        /// </summary>
        [Unique.Lib.NPoco.Column(ArchiveAggregateList.SchemaDef.FdTotalCalls)]
        [Unique.Utilities.DTO.Reflection.Column(ArchiveAggregateList.SchemaDef.FdTotalCalls)]
        public int? TotalCalls { get; set; }

        [Unique.Lib.NPoco.Column(ArchiveAggregateList.SchemaDef.FdTotalCost)]
        [Unique.Utilities.DTO.Reflection.Column(ArchiveAggregateList.SchemaDef.FdTotalCost)]
        public decimal? TotalCost { get; set; }

        [Unique.Lib.NPoco.Column(ArchiveAggregateList.SchemaDef.FdTotalDuration)]
        [Unique.Utilities.DTO.Reflection.Column(ArchiveAggregateList.SchemaDef.FdTotalDuration)]
        public double? TotalDuration { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
