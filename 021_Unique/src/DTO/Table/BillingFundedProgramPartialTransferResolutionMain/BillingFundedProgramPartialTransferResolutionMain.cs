/*
 * Maps the BillingFundedProgramPartialTransferResolutionMain table, whose row holds only a GUID
 * key and a non-null resolution date. SchemaName gives both column names, bare or table-qualified.
 * DTOBasic is the NPoco-mapped row, and Compare.IsMatch and Query.GetHelper follow the same
 * pattern as the other table files.
 */
namespace Unique.DTO.Table.BillingFundedProgramPartialTransferResolutionMain
{
	using System;
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Utilities.DTO.Reflection;
	using Unique.Lib.NPoco;
	
	
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "BillingFundedProgramPartialTransferResolutionMain";
		}
		
		/// <summary>
		/// Returns "GUID", or "BillingFundedProgramPartialTransferResolutionMain.GUID" when
		/// includeTableName is true.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string fieldName = "GUID";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramPartialTransferResolutionMain." + fieldName;
			}
			return fieldName;
		}

		public string FnResolutionDate(bool includeTableName = false)
		{
			string fieldName = "Resolution_Date";
			if (includeTableName)
			{
				fieldName = "BillingFundedProgramPartialTransferResolutionMain." + fieldName;
			}
			return fieldName;
		}
	}
	
	
	
	/// <summary>
	/// Data Transfer Object class which maps to table <b>'BillingFundedProgramPartialTransferResolutionMain'</b>
	/// </summary>
	[TableOrView("BillingFundedProgramPartialTransferResolutionMain")]
	[TableName("BillingFundedProgramPartialTransferResolutionMain")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	[Serializable]
	public class DTOBasic : IDTOBase, GUIDField
	{
		#region Model Properties
		/// <summary>
		/// Gets the GUID
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		
		/// <summary>
		/// Gets the ResolutionDate
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Resolution_Date")]
		[Unique.Lib.NPoco.Column("Resolution_Date")]
		public DateTime ResolutionDate { get; set; }
		

		#endregion
		#region Copies
		/// <summary>
		/// Shallow copy. Both properties are value types, so the copy is fully independent apart
		/// from sharing the same GUID key.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
		#endregion

	}
	
	public class Compare
	{
		/// <summary>
		/// Both arguments must be non-null; returns true only when the GUID and the date both
		/// match.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID 	!= second.GUID) return false;
			// DateTime != compares Ticks only and ignores Kind, so a UTC value and a local value
			// with the same ticks count as equal.
			if (first.ResolutionDate 	!= second.ResolutionDate) return false;
			return true;
		}
	}
	
	public class Query: CommonTableQuery<DTOBasic>
	{ 
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
