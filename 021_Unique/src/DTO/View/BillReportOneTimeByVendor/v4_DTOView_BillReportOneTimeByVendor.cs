/*
 * Describes the BillReportOneTimeByVendor view: a billed-history key, a one-time total and a
 * vendor name. SchemaDef exposes the names as constants and SchemaName exposes them as methods
 * with an optional view prefix. DTOBasic maps rows through NPoco and reflection attributes, and
 * Query binds DTOBasic to CommonQuery. The name strings in all three classes must stay identical.
 */
using System;
using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.BillReportOneTimeByVendor
{
	public class SchemaDef
	{
		public const string TableOrViewName = "BillReportOneTimeByVendor";

		public const string FdBilledHistoryGUID = "BilledHistoryGUID";

		public const string FdTotalOneTimeCharge = "Total_One_Time_Charge";

		public const string FdVendorName = "Vendor_Name";

	}
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "BillReportOneTimeByVendor";
		}

		public string FnBilledHistoryGUID(bool includeTableName = false)
		{
			string repl = "BilledHistoryGUID";
			if(includeTableName)
				repl = "BillReportOneTimeByVendor." + repl;
			return repl;
		}

		public string FnTotalOneTimeCharge(bool includeTableName = false)
		{
			string repl = "Total_One_Time_Charge";
			if(includeTableName)
				repl = "BillReportOneTimeByVendor." + repl;
			return repl;
		}

		/// <summary>
		/// Returns "Vendor_Name", or "BillReportOneTimeByVendor.Vendor_Name" when includeTableName
		/// is true.
		/// </summary>
		public string FnVendorName(bool includeTableName = false)
		{
			string repl = "Vendor_Name";
			if(includeTableName)
				repl = "BillReportOneTimeByVendor." + repl;
			return repl;
		}

	}

	[Serializable]
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.TableName(@"BillReportOneTimeByVendor")]
	[Unique.Utilities.DTO.Reflection.TableOrView(@"BillReportOneTimeByVendor")]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
	{
		[Unique.Lib.NPoco.Column(@"BilledHistoryGUID")]
		[Unique.Utilities.DTO.Reflection.Column(@"BilledHistoryGUID")]
		public Guid BilledHistoryGUID
		{
			get;
			set;
		}


		[Unique.Lib.NPoco.Column(@"Total_One_Time_Charge")]
		[Unique.Utilities.DTO.Reflection.Column(@"Total_One_Time_Charge")]
		public decimal? TotalOneTimeCharge
		{
			get;
			set;
		}


		/// <summary>
		/// The grouping key here is a string, not a Guid as in the organization views, so it can be
		/// null and is compared as text.
		/// </summary>
		[Unique.Lib.NPoco.Column(@"Vendor_Name")]
		[Unique.Utilities.DTO.Reflection.Column(@"Vendor_Name")]
		public string VendorName
		{
			get;
			set;
		}


		/// <summary>
		/// Makes a shallow copy with MemberwiseClone. All properties are value types or immutable
		/// strings, so the copy stands alone.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}

	}

	/// <summary>
	/// Queries of the view BillReportOneTimeByVendor.
	/// </summary>
	public class Query : CommonQuery<DTOBasic> { }

}
