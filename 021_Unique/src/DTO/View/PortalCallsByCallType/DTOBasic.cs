/*
 * Row type for the PortalCallsByCallType view, holding a call type with total duration, cost and
 * call count under an optional BilledHistoryGUID. Each property is tagged for both the reflection
 * layer and the Unique.Lib.NPoco Column under ExplicitColumns. Query binds CommonQuery to it.
 */
using System;


using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.PortalCallsByCallType
{
    [Serializable]
	[TableOrView("PortalCallsByCallType")]
	[TableName("PortalCallsByCallType"), ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
		#region Fields
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BilledHistoryGUID")]
        [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
        public Guid? BilledHistoryGUID
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Call_Type")]
        [Unique.Lib.NPoco.Column("Call_Type")]
        public string CallType
        {
            get;
            set;
        }
		/// <summary>
		/// All three totals are nullable (double?, decimal?, int?), so a row can carry null rather
		/// than 0 for any of them.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Duration")]
        [Unique.Lib.NPoco.Column("Total_Duration")]
        public double? TotalDuration
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Cost")]
        [Unique.Lib.NPoco.Column("Total_Cost")]
        public decimal? TotalCost
        {
            get;
            set;
        }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Calls")]
        [Unique.Lib.NPoco.Column("Total_Calls")]
        public int? TotalCalls
        {
            get;
            set;
        }
		#endregion
				
		/// <summary>
		/// Shallow clone; every member is a value type or a string.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
    }
	
	public class Query : CommonQuery<DTOBasic> { }
}
