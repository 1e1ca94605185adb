using System;
using System.Data.Common;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.View.VendorImportedVendorCallTotals   
{
	/// <summary>
	/// Column and view names as compile-time constants. C# copies const values into every assembly
	/// that uses them, so changing one takes effect there only after those assemblies are rebuilt.
	/// </summary>
	public class SchemaDef
	{
				public const string TableOrViewName = "VendorImportedVendorCallTotals";
		public const string FdVendorInvoiceGUID = "VendorInvoiceGUID";
		public const string FdTotalCalls = "Total_Calls";
		public const string FdTotalDuration = "Total_Duration";
		public const string FdTotalCost = "Total_Cost";
		public const string FdTotalForeignCurrencyCost = "Total_Foreign_Currency_Cost";
	}

	/// <summary>
	/// Builds column names for query text. The table prefix is a separate literal from
	/// SchemaDef.TableOrViewName, so a view rename must change both.
	/// </summary>
	public class SchemaName
	{
				public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}

		/// <summary>
		/// With includeTableName true this returns
		/// "VendorImportedVendorCallTotals.VendorInvoiceGUID", with no brackets or quoting added.
		/// Qualify it in joins, since the other vendor invoice views also expose a
		/// VendorInvoiceGUID column.
		/// </summary>
		public string FnVendorInvoiceGUID(bool includeTableName=false)
		{
			string name = SchemaDef.FdVendorInvoiceGUID;
			if(includeTableName) name = "VendorImportedVendorCallTotals."+name;
			return name;
		}
		public string FnTotalCalls(bool includeTableName=false)
		{
			string name = SchemaDef.FdTotalCalls;
			if(includeTableName) name = "VendorImportedVendorCallTotals."+name;
			return name;
		}
		public string FnTotalDuration(bool includeTableName=false)
		{
			string name = SchemaDef.FdTotalDuration;
			if(includeTableName) name = "VendorImportedVendorCallTotals."+name;
			return name;
		}
		public string FnTotalCost(bool includeTableName=false)
		{
			string name = SchemaDef.FdTotalCost;
			if(includeTableName) name = "VendorImportedVendorCallTotals."+name;
			return name;
		}
		public string FnTotalForeignCurrencyCost(bool includeTableName=false)
		{
			string name = SchemaDef.FdTotalForeignCurrencyCost;
			if(includeTableName) name = "VendorImportedVendorCallTotals."+name;
			return name;
		}
	}
	/// <summary>
	/// Schema defination<br></br>
	/// View columns: <br></br>
	/// <B>VendorInvoiceGUID</B>uniqueidentifier(Primary Key)<br></br>
	/// <B>Total_Calls</B>int Null<br></br>
	/// <B>Total_Duration</B>bigint Null<br></br>
	/// <B>Total_Cost</B>decimal(38,6) Null<br></br>
	/// <B>Total_Foreign_Currency_Cost</B>decimal(38,6) Null<br></br>
	/// </summary>
	[Serializable]
	[TableOrView("VendorImportedVendorCallTotals")]
	[NPoco.TableName("VendorImportedVendorCallTotals")]
	[NPoco.ExplicitColumns]	
	public class DTOBasic: IDTOBase
	{
		#region Properties
		
		/// <summary>
		/// Property mapping for Parent.
		/// Schema type: uniqueidentifier   Allow Null: No
		/// Description:
		/// </summary>
		[Column("VendorInvoiceGUID")]
		[NPoco.Column("VendorInvoiceGUID")]
		public Guid VendorInvoiceGUID {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.
		/// Schema type: int   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Total_Calls")]
		[NPoco.Column("Total_Calls")]
		public int? TotalCalls {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.
		/// Schema type: bigint   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Total_Duration")]
		[NPoco.Column("Total_Duration")]
		public long? TotalDuration {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.
		/// Schema type: decimal(38,6)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Total_Cost")]
		[NPoco.Column("Total_Cost")]
		public decimal? TotalCost {get; set;}
		
		/// <summary>
		/// Property mapping for Parent.
		/// Schema type: decimal(38,6)   Allow Null: Yes
		/// Description:
		/// </summary>
		[Column("Total_Foreign_Currency_Cost")]
		[NPoco.Column("Total_Foreign_Currency_Cost")]
		public decimal? TotalForeignCurrencyCost {get; set;}
		#endregion

		#region Utility functions

		/// <summary>
		/// Shallow copy. Every property is a Guid or a nullable value type, so the copy is fully
		/// independent of the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

		#endregion
	}
	#region Query

	public class Query : CommonQuery<DTOBasic>
	{
	}

	#endregion
}
