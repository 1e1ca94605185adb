/*
 * Maps a row of the CallAggregateList view to an object through paired SchemaDef and NPoco column
 * attributes. A row holds a call type with its total calls, cost and duration.
 */
using System;
using System.Data.SqlTypes;
using System.ComponentModel.DataAnnotations;

using Unique.CoreBase.DTO;

using Unique.Utilities.DTO.Reflection;
using Lib = Unique.Lib;

namespace Unique.DTO.View.CallAggregateList
{
    /// <summary>
    /// Unlike the other DTOs here, this one implements only IDTOBase and has no GUID property. All
    /// three totals are nullable, so each can hold a database NULL.
    /// </summary>
    [global::System.Serializable()]
    [TableOrView("CallAggregateList")]
    [Lib.NPoco.TableName("CallAggregateList")]
    [Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        [Column(SchemaDef.FdCallType)]
        [Lib.NPoco.Column("Call_Type")]
        public string CallType { get; set; }
        [Column(SchemaDef.FdTotalCalls)]
        [Lib.NPoco.Column("Total_Calls")]
        public global::System.Nullable<int> TotalCalls { get; set; }
        [Column(SchemaDef.FdTotalCost)]
        [Lib.NPoco.Column("Total_Cost")]
        public global::System.Nullable<decimal> TotalCost { get; set; }
        [Column(SchemaDef.FdTotalDuration)]
        [Lib.NPoco.Column("Total_Duration")]
        public global::System.Nullable<double> TotalDuration { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
