/*
 * Maps one row of the PortalBilledDateOrgAggregate view onto a plain object; both the Column and
 * Lib.NPoco.Column attributes name each property's database column.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.PortalBilledDateOrgAggregate
{
    /// <summary>
    /// Basic data transfer object for PortalBilledDateOrgAggregate
    /// </summary>
	[Serializable]
	[TableOrView("PortalBilledDateOrgAggregate")]
	[Lib.NPoco.TableName("PortalBilledDateOrgAggregate")]
	[Lib.NPoco.ExplicitColumns]
	public partial class DTOBasic : IDTOBase
	{
	    [Column("Bill_From_Date")]
        [Lib.NPoco.Column("Bill_From_Date")]
        public DateTime BillFromDate { get; set; }
	    [Column("SubscriberGUID")]
        [Lib.NPoco.Column("SubscriberGUID")]
        public Guid SubscriberGUID { get; set; }
	    /// <summary>
	    /// From_Date and To_Date arrive as strings, not DateTime like Bill_From_Date, so no date
	    /// parsing or ordering is done here.
	    /// </summary>
	    [Column("From_Date")]
        [Lib.NPoco.Column("From_Date")]
        public string FromDate { get; set; }
	    [Column("To_Date")]
        [Lib.NPoco.Column("To_Date")]
        public string ToDate { get; set; }

        public DTOBasic Copy()
	    {
	        // MemberwiseClone makes a shallow copy; all four properties are value types or
	        // immutable strings, so the copy shares nothing mutable.
	        return (DTOBasic) MemberwiseClone();
	    }
    }
}
