/*
 * Maps the LatePaymentActionHistory table, whose rows record an Action_Date against a
 * BillingAccountGUID and an optional LatePaymentActionGUID. SchemaDef and SchemaName give the
 * names as constants or as optionally table-qualified strings. DTOBasic carries a row for both
 * mapping layers, Compare checks equality column by column, and Query.GetHelper returns a helper
 * typed on DTOBasic and SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations.Schema;
using Unique.CoreBase.DTO;
using Unique.DTO.Table.LatePaymentActionHistory;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.LatePaymentActionHistory
{
	#region schema
	public class SchemaDef
	{
		public const string TableOrViewName = "LatePaymentActionHistory";
		public const string FdGUID = "GUID";
		public const string FdLatePaymentActionGUID = "LatePaymentActionGUID";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		/// <summary>
		/// The stored column is "Action_Date" with an underscore, while the property is named
		/// ActionDate.
		/// </summary>
		public const string FdActionDate = "Action_Date";
	}

	public class SchemaName
	{

		new public string TableOrViewName() { return "LatePaymentActionHistory"; }

		public string FnGUID(bool includeTableName = false)
		{
			string name = "GUID" ;
			if(includeTableName)
			{
				name = "LatePaymentActionHistory." + name;
			}
			return name;
		}

		public string FnLatePaymentActionGUID(bool includeTableName = false)
		{
			string name = "LatePaymentActionGUID" ;
			if(includeTableName)
			{
				name = "LatePaymentActionHistory." + name;
			}
			return name;
		}

		public string FnBillingAccountGUID(bool includeTableName = false)
		{
			string name = "BillingAccountGUID" ;
			if(includeTableName)
			{
				name = "LatePaymentActionHistory." + name;
			}
			return name;
		}

		public string FnActionDate(bool includeTableName = false)
		{
			string name = "Action_Date" ;
			if(includeTableName)
			{
				name = "LatePaymentActionHistory." + name;
			}
			return name;
		}
	}

	#endregion schema

	[Serializable, TableOrView("LatePaymentActionHistory"), TableName("LatePaymentActionHistory")]
	[Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {

		#region primary key and calculated properties

		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("GUID"), Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		#endregion primary key and calculated properties

		#region additional recognized columns

		/// <summary>
		/// Guid? unlike the other GUID columns, so a row may carry no action reference; null and
		/// Guid.Empty are distinct values.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("LatePaymentActionGUID"), Unique.Lib.NPoco.Column("LatePaymentActionGUID")]
		public Guid? LatePaymentActionGUID { get; set;}
		[Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID"), Unique.Lib.NPoco.Column("BillingAccountGUID")]
		public Guid BillingAccountGUID { get; set;}
		/// <summary>
		/// Non-nullable DateTime, so an unset value is DateTime.MinValue.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Action_Date"), Unique.Lib.NPoco.Column("Action_Date")]
		public DateTime ActionDate { get; set;}
		#endregion additional recognized columns

		/// <summary>
		/// MemberwiseClone copies every column by value here, since all four are value types.
		/// </summary>
		new public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
	public class Compare
	{
		/// <summary>
		/// ActionDate uses DateTime !=, which compares ticks only and ignores Kind, so the same
		/// clock time marked Utc and marked Local counts as equal. A null LatePaymentActionGUID
		/// matches only another null.
		/// </summary>
		static public bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.GUID != second.GUID) return false;
			if(first.LatePaymentActionGUID != second.LatePaymentActionGUID) return false;
			if(first.BillingAccountGUID != second.BillingAccountGUID) return false;
			if(first.ActionDate != second.ActionDate) return false;
	
			return true;
		}
	}
	public class Query: CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Each call returns a new helper; nothing is cached.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
