/*
 * Row type for the PortalCallsByExtension view, holding an extension and a call type with total
 * duration, cost and call count under an optional BilledHistoryGUID. Properties carry matching
 * reflection and Unique.Lib.NPoco column attributes, and the class is marked ExplicitColumns.
 * Query binds CommonQuery to this type.
 */
using System;


using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.PortalCallsByExtension
{
    [Serializable]
	[TableOrView("PortalCallsByExtension")]
	[TableName("PortalCallsByExtension"), ExplicitColumns]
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
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Extension")]
        [Unique.Lib.NPoco.Column("Extension")]
        public string Extension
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
		/// The totals are double?, decimal? and int?, and any may be null, so code reading them
		/// needs to handle a missing value.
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
		/// MemberwiseClone gives a shallow copy, which is independent here because all members are
		/// value types or strings.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
    }
	
	public class Query : CommonQuery<DTOBasic> { }
}
