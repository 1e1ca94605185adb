using System;
using Unique.Lib.NPoco;
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using DTOColumn = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
using System.Data.SqlTypes;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PortalAccountsForBilledHistory
{
	#region Schema related code

	#region class SchemaDef
	/// <summary>
	/// Schema Definition
	/// </summary>
	public class SchemaDef
	{
		#region Table name
        /// <summary>
		/// Schema class FieldAttribute constructor args [Tablename]
		/// </summary>
		public const string TableOrViewName = "PortalAccountsForBilledHistory";

		#endregion
		#region Field attribute constructors
		/// <summary>
		/// Schema class FieldAttribute constructor args [FdBilledHistoryGUID]
		/// </summary>
		public const string FdBilledHistoryGUID = "BilledHistoryGUID";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdAccountNumber]
		/// </summary>
		public const string FdAccountNumber = "AccountNumber";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSubscriberGUID]
		/// </summary>
		public const string FdSubscriberGUID = "SubscriberGUID";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdBillFromDate]
		/// </summary>
		public const string FdBillFromDate = "Bill_From_Date";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdBillToDate]
		/// </summary>
		public const string FdBillToDate = "Bill_To_Date";


		#endregion
	}
	#endregion

	#region class SchemaName

	/// <summary>
	/// Column-name helpers for PortalAccountsForBilledHistory. Each string repeats a constant in
	/// SchemaDef above and a [Column] name on DTOBasic, so all three must change together. The
	/// class is stateless, so any instance returns the same values.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "PortalAccountsForBilledHistory";
		}

		/// <summary>
		/// This view has no plain GUID column. DTOBasic in this namespace does not implement
		/// GUIDField, unlike the balance and difference views.
		/// </summary>
		public string FnBilledHistoryGUID(bool includeTableName = false)
		{
			string fn = "BilledHistoryGUID";
			return includeTableName ? "PortalAccountsForBilledHistory." + fn : fn;
		}
		public string FnAccountNumber(bool includeTableName = false)
		{
			string fn = "AccountNumber";
			return includeTableName ? "PortalAccountsForBilledHistory." + fn : fn;
		}
		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string fn = "SubscriberGUID";
			return includeTableName ? "PortalAccountsForBilledHistory." + fn : fn;
		}
		/// <summary>
		/// Bill_From_Date and Bill_To_Date have the same names in PortalBalanceCombined, so pass
		/// true when both views are in one query. FnBillFromDate(true) gives
		/// "PortalAccountsForBilledHistory.Bill_From_Date".
		/// </summary>
		public string FnBillFromDate(bool includeTableName = false)
		{
			string fn = "Bill_From_Date";
			return includeTableName ? "PortalAccountsForBilledHistory." + fn : fn;
		}
		public string FnBillToDate(bool includeTableName = false)
		{
			string fn = "Bill_To_Date";
			return includeTableName ? "PortalAccountsForBilledHistory." + fn : fn;
		}
	}
	#endregion
#pragma warning restore 1591

	#region class DTOBasic

	/// <summary>
	/// DTO for PortalAccountsForBilledHistory
	/// </summary>
	[Serializable]
	[TableOrView("PortalAccountsForBilledHistory")]
	[TableName("PortalAccountsForBilledHistory")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase
	{	
		/// <summary>
		/// Attribute for column 'BilledHistoryGUID'
		/// </summary>
		[Column("BilledHistoryGUID")]
		[DTOColumn("BilledHistoryGUID")]
		public Guid BilledHistoryGUID { get; set; }
		
		/// <summary>
		/// Attribute for column 'AccountNumber'
		/// </summary>
		[Column("AccountNumber")]
		[DTOColumn("AccountNumber")]
		public String AccountNumber { get; set; }
		
		/// <summary>
		/// Attribute for column 'SubscriberGUID'
		/// </summary>
		[Column("SubscriberGUID")]
		[DTOColumn("SubscriberGUID")]
		public Guid SubscriberGUID { get; set; }
		
		/// <summary>
		/// Attribute for column 'Bill_From_Date'
		/// </summary>
		[Column("Bill_From_Date")]
		[DTOColumn("Bill_From_Date")]
		public DateTime BillFromDate { get; set; }
		
		/// <summary>
		/// Attribute for column 'Bill_To_Date'
		/// </summary>
		[Column("Bill_To_Date")]
		[DTOColumn("Bill_To_Date")]
		public DateTime BillToDate { get; set; }

		/// <summary>
		/// Shallow copy. All five properties are Guid, DateTime or string, so nothing mutable is
		/// shared with the source.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
	#endregion

	#region class Query

	/// <summary>
	/// Adds no members. It only binds CommonQuery to the DTOBasic in this namespace.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
	#endregion

#pragma warning restore 1591
#endregion
}
