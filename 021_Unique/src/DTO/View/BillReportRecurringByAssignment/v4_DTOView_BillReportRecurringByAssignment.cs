/*
 * Maps rows of the BillReportRecurringByAssignment view onto DTOBasic through NPoco and reflection
 * attributes, and binds that type to the shared CommonQuery base as Query. Column names appear
 * only as attribute arguments here, so each pair of Column attributes must carry the same string.
 */
using System;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;

namespace Unique.DTO.View.BillReportRecurringByAssignment
{
	[Serializable]
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.TableName(@"BillReportRecurringByAssignment")]
	[Unique.Utilities.DTO.Reflection.TableOrView(@"BillReportRecurringByAssignment")]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
	{
		[Unique.Lib.NPoco.Column(@"BilledHistoryGUID")]
		[Unique.Utilities.DTO.Reflection.Column(@"BilledHistoryGUID")]
		public Guid BilledHistoryGUID
		{
			get;
			set;
		}


		[Unique.Lib.NPoco.Column(@"Total_Recurring_Charge")]
		[Unique.Utilities.DTO.Reflection.Column(@"Total_Recurring_Charge")]
		public decimal? TotalRecurringCharge
		{
			get;
			set;
		}


		[Unique.Lib.NPoco.Column(@"Item_Number_or_Name")]
		[Unique.Utilities.DTO.Reflection.Column(@"Item_Number_or_Name")]
		public string ItemNumberorName
		{
			get;
			set;
		}


		/// <summary>
		/// The recurring totals are decimal?, so a null column value is kept apart from zero.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"Total_Mission_Funded_Recurring_Charge")]
		[Unique.Utilities.DTO.Reflection.Column(@"Total_Mission_Funded_Recurring_Charge")]
		public decimal? TotalMissionFundedRecurringCharge
		{
			get;
			set;
		}


		/// <summary>
		/// Makes a shallow MemberwiseClone. With only value-type and string properties, the copy
		/// shares nothing mutable.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}

	}

	/// <summary>
	/// Queries of the view BillReportRecurringByAssignment.
	/// </summary>
	public class Query : CommonQuery<DTOBasic> { }
}
