/*
 * Describes the CallRecordUnbilledByAccount view in three ways. SchemaDef gives its column names
 * as constants, and SchemaName returns them with an optional "CallRecordUnbilledByAccount."
 * prefix. DTOBasic is the row type, whose properties are bound to those columns by two sets of
 * attributes. Query closes the generic CommonQuery over DTOBasic so that query code works with
 * this row type. The column strings are repeated in all these places, so a rename has to touch
 * each one.
 */
using System;

using Unique.CoreBase.DTO;
using Lib = Unique.Lib;
using Utility = Unique.Utilities;

namespace Unique.DTO.View.CallRecordUnbilledByAccount
{
	public class SchemaDef
	{
		public const string TableOrViewName = "CallRecordUnbilledByAccount";

		public const string FdBACGUID = "BACGUID";
		public const string FdExtension = "Extension";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdSite = "Site";
		public const string FdTotalCalls = "Total_Calls";
		public const string FdTotalCost = "Total_Cost";
		public const string FdYearMonth = "Year_Month";
	}

	public class SchemaName
	{
		public string TableOrViewName() { return "CallRecordUnbilledByAccount"; }

		public string FnBACGUID(bool includeTableName = false) 
		{ 
			string fieldName = "BACGUID"; 
			if(includeTableName)
			{
				fieldName = "CallRecordUnbilledByAccount" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnExtension(bool includeTableName = false) 
		{ 
			string fieldName = "Extension"; 
			if(includeTableName)
			{
				fieldName = "CallRecordUnbilledByAccount" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnSiteGUID(bool includeTableName = false) 
		{ 
			string fieldName = "SiteGUID"; 
			if(includeTableName)
			{
				fieldName = "CallRecordUnbilledByAccount" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnSite(bool includeTableName = false) 
		{ 
			string fieldName = "Site"; 
			if(includeTableName)
			{
				fieldName = "CallRecordUnbilledByAccount" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnTotalCalls(bool includeTableName = false) 
		{ 
			string fieldName = "Total_Calls"; 
			if(includeTableName)
			{
				fieldName = "CallRecordUnbilledByAccount" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnTotalCost(bool includeTableName = false) 
		{ 
			string fieldName = "Total_Cost"; 
			if(includeTableName)
			{
				fieldName = "CallRecordUnbilledByAccount" + "." + fieldName;
			}
			return fieldName;
		}
		public string FnYearMonth(bool includeTableName = false) 
		{ 
			string fieldName = "Year_Month"; 
			if(includeTableName)
			{
				fieldName = "CallRecordUnbilledByAccount" + "." + fieldName;
			}
			return fieldName;
		}
		
	}

	/// <summary>
	/// The project's reflection attributes and NPoco's attributes name the same view and columns,
	/// so both mappers see identical names. With ExplicitColumns, NPoco maps only properties that
	/// carry its Column attribute, so any property added without one is left out of the mapping.
	/// </summary>
	[Utility.DTO.Reflection.TableOrView("CallRecordUnbilledByAccount")]
	[Lib.NPoco.TableName("CallRecordUnbilledByAccount")]
	[Lib.NPoco.ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase
    {
		[Utility.DTO.Reflection.Column("BACGUID")]
		[Lib.NPoco.Column("BACGUID")] 
		public Guid? BACGUID { get; set; }
		[Utility.DTO.Reflection.Column("Extension")]
		[Lib.NPoco.Column("Extension")] 
		public string Extension { get; set; }
		[Utility.DTO.Reflection.Column("SiteGUID")]
		[Lib.NPoco.Column("SiteGUID")] 
		public Guid? SiteGUID { get; set; }
		[Utility.DTO.Reflection.Column("Site")]
		[Lib.NPoco.Column("Site")] 
		public string Site { get; set; }
		/// <summary>
		/// Every property is nullable, so a row whose count, cost or key column holds no value
		/// reads back as null rather than a default number.
		/// </summary>
		[Utility.DTO.Reflection.Column("Total_Calls")]
		[Lib.NPoco.Column("Total_Calls")] 
		public int? TotalCalls { get; set; }
		[Utility.DTO.Reflection.Column("Total_Cost")]
		[Lib.NPoco.Column("Total_Cost")] 
		public decimal? TotalCost { get; set; }
		[Utility.DTO.Reflection.Column("Year_Month")]
		[Lib.NPoco.Column("Year_Month")] 
		public string YearMonth { get; set; }
		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property is a value type or an immutable
		/// string, so changing a property on the copy leaves the original untouched.
		/// </summary>
		public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
	}

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{
	
	}
}
