/*
 * Maps the SiteLevel table, which has three columns: GUID, Level_Number and Level_Name. SchemaDef
 * holds the names, and SchemaName returns them bare or table-qualified. DTOBasic carries one row,
 * Compare matches rows field by field, and Query binds the row type to SchemaName for the shared
 * query base.
 */
namespace Unique.DTO.Table.SiteLevel
{
	using System;
	using System.Linq.Expressions;
	using System.Data.SqlClient;
	
	using Unique.Utilities.DTO.Reflection;
	
	public class SchemaDef
	{
		public const string TableOrViewName = @"SiteLevel";
		public const string FdGUID = @"GUID";
		public const string FdLevelNumber = @"Level_Number";
		public const string FdLevelName = @"Level_Name";
	}
	
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
		
		public string FnGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdGUID;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		/// <summary>
		/// Returns "Level_Number", or "SiteLevel.Level_Number" when includeTableName is true. The
		/// underscore form is the column name the mapping attributes use, unlike the property name
		/// LevelNumber.
		/// </summary>
		public string FnLevelNumber(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdLevelNumber;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnLevelName(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdLevelName;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
	}
	
	[Serializable()]
	[TableOrView(@"SiteLevel")]
	[Lib.NPoco.TableName(@"SiteLevel")]
	[Lib.NPoco.PrimaryKey(@"GUID")]
	[Lib.NPoco.ExplicitColumns()]
	public class DTOBasic : CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField
	{
		[PrimaryKey()]
		[Column(@"GUID")]
		[Lib.NPoco.Column(@"GUID")]
		public Guid GUID { get; set; }
		
		/// <summary>
		/// Held as a byte, so only 0 to 255 fit, and a new instance starts at 0.
		/// </summary>
		[Column(@"Level_Number")]
		[Lib.NPoco.Column(@"Level_Number")]
		public byte LevelNumber { get; set; }
		
		[Column(@"Level_Name")]
		[Lib.NPoco.Column(@"Level_Name")]
		public string LevelName { get; set; }
		
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	public class Compare
	{
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			// Ends at the first mismatch. LevelName uses ordinal, case-sensitive string equality,
			// and two null names count as equal. A null argument throws on the first read.
			if (first.GUID != second.GUID)
				return false;
			else if (first.LevelNumber != second.LevelNumber)
				return false;
			else if (first.LevelName != second.LevelName)
				return false;
			else
				return true;
		}
	}

	public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
