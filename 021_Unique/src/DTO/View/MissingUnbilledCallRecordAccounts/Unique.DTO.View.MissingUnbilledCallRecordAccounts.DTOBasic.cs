/*
 * Describes the MissingUnbilledCallRecordAccounts view for data access. SchemaDef gives constant
 * names, and SchemaName gives the same names through methods that can qualify them with the view
 * name. DTOBasic maps one row per instance through column attributes. The six column strings
 * appear in each of these and must be kept equal.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.MissingUnbilledCallRecordAccounts
{
	public class SchemaDef
  {
  	/// <summary>
  	/// These constants are inlined where they are used, unlike the SchemaName methods, which run
  	/// when called.
  	/// </summary>
  	public const string TableOrViewName		= "MissingUnbilledCallRecordAccounts";
  	public const string FdExtension		= "Extension";
  	public const string FdSiteGUID		= "SiteGUID";
  	public const string FdSite		= "Site";
  	public const string FdTotalCalls		= "Total_Calls";
  	public const string FdTotalCost		= "Total_Cost";
  	public const string FdYearMonth		= "Year_Month";
  }
  
  public class SchemaName
  {
  	/// <summary>
  	/// These are instance members, so callers need a SchemaName object; each method repeats the
  	/// view name as a literal rather than calling TableOrViewName().
  	/// </summary>
  	public string TableOrViewName() { return "MissingUnbilledCallRecordAccounts"; }
  	public string FnExtension(bool includeTableName = false) { string name = "Extension";  return includeTableName ?  "MissingUnbilledCallRecordAccounts." + name : name;  }
  	public string FnSiteGUID(bool includeTableName = false) { string name = "SiteGUID";  return includeTableName ?  "MissingUnbilledCallRecordAccounts." + name : name;  }
  	public string FnSite(bool includeTableName = false) { string name = "Site";  return includeTableName ?  "MissingUnbilledCallRecordAccounts." + name : name;  }
  	public string FnTotalCalls(bool includeTableName = false) { string name = "Total_Calls";  return includeTableName ?  "MissingUnbilledCallRecordAccounts." + name : name;  }
  	public string FnTotalCost(bool includeTableName = false) { string name = "Total_Cost";  return includeTableName ?  "MissingUnbilledCallRecordAccounts." + name : name;  }
  	public string FnYearMonth(bool includeTableName = false) { string name = "Year_Month";  return includeTableName ?  "MissingUnbilledCallRecordAccounts." + name : name;  }
  }

	/// <summary>
	/// Represents the DTO for the MissingUnbilledCallRecordAccounts table.
	/// </summary>
	[Serializable]
    [TableOrView("MissingUnbilledCallRecordAccounts")]
  	[Unique.Lib.NPoco.TableName("MissingUnbilledCallRecordAccounts")]
    [Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase
	{
  		/// <summary>
  		/// Under NPoco's ExplicitColumns setting only properties marked with its Column attribute
  		/// are mapped, so a new property without one is ignored by NPoco.
  		/// </summary>
  		[Column("Extension")]
        [Unique.Lib.NPoco.Column("Extension")]
		public string Extension { get; set; }  
		[Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
		public System.Guid? SiteGUID { get; set; }  
		[Column("Site")]
        [Unique.Lib.NPoco.Column("Site")]
		public string Site { get; set; }  
		[Column("Total_Calls")]
        [Unique.Lib.NPoco.Column("Total_Calls")]
		public System.Int32? TotalCalls { get; set; }  
		/// <summary>
		/// Total_Cost is a nullable decimal and Total_Calls a nullable int, so both can hold null
		/// and callers must handle that before summing or comparing.
		/// </summary>
		[Column("Total_Cost")]
        [Unique.Lib.NPoco.Column("Total_Cost")]
		public decimal? TotalCost { get; set; }  
		/// <summary>
		/// Year_Month is kept as a string, so ordering or comparing it follows text rules, not date
		/// rules.
		/// </summary>
		[Column("Year_Month")]
        [Unique.Lib.NPoco.Column("Year_Month")]
		public string YearMonth { get; set; }  
                
		/// <summary>
		/// Makes a copy of this DTO instance.
		/// </summary>
		public DTOBasic Copy()
		{
			return MemberwiseClone() as DTOBasic;
		}
    }
}
