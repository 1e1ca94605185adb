/*
 * Maps the SMALogging table. SchemaDef holds the table and column names as constants, and
 * SchemaName turns them into bare or table-qualified strings. DTOBasic carries one row, with
 * attributes binding each property to its column. Compare tests two rows field by field, and Query
 * pairs the row type with SchemaName for the CommonTableQuery base. The same name strings appear
 * both in SchemaDef and in the attributes, so renaming a column means editing both places.
 */
namespace Unique.DTO.Table.SMALogging
{
	using System;
	using System.Linq.Expressions;
	using System.Data.SqlClient;
	
	using Unique.Utilities.DTO.Reflection;
	
	/// <summary>
	/// These are const, so their values are copied into every compiled caller at build time.
	/// Changing one therefore means rebuilding callers in other assemblies too.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = @"SMALogging";
		public const string FdGUID = @"GUID";
		public const string FdSwitchGUID = @"SwitchGUID";
		public const string FdSessionID = @"SessionID";
		public const string FdUserGUID = @"UserGUID";
		public const string FdMessage = @"Message";
		public const string FdOrigination = @"Origination";
		public const string FdDateTime = @"DateTime";
	}
	
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
		
		/// <summary>
		/// The qualified form is built by plain concatenation with no brackets or quoting:
		/// FnGUID(true) gives "SMALogging.GUID" and FnGUID() gives "GUID". Every other Fn method in
		/// this class works the same way on its own constant.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdGUID;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnSwitchGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdSwitchGUID;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnSessionID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdSessionID;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnUserGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdUserGUID;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnMessage(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdMessage;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnOrigination(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdOrigination;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
		
		public string FnDateTime(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdDateTime;
			if (includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
	}
	
	/// <summary>
	/// Each property carries a Column and a Lib.NPoco.Column attribute with the same string, and
	/// the class-level TableName and PrimaryKey repeat SchemaDef values, so all copies of a name
	/// must change together.
	/// </summary>
	[Serializable()]
	[TableOrView(@"SMALogging")]
	[Lib.NPoco.TableName(@"SMALogging")]
	[Lib.NPoco.PrimaryKey(@"GUID")]
	[Lib.NPoco.ExplicitColumns()]
	public class DTOBasic : CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField
	{
		[PrimaryKey()]
		[Column(@"GUID")]
		[Lib.NPoco.Column(@"GUID")]
		public Guid GUID { get; set; }
		
		[Column(@"SwitchGUID")]
		[Lib.NPoco.Column(@"SwitchGUID")]
		public Guid SwitchGUID { get; set; }
		
		[Column(@"SessionID")]
		[Lib.NPoco.Column(@"SessionID")]
		public Guid SessionID { get; set; }
		
		[Column(@"UserGUID")]
		[Lib.NPoco.Column(@"UserGUID")]
		public Guid UserGUID { get; set; }
		
		[Column(@"Message")]
		[Lib.NPoco.Column(@"Message")]
		public string Message { get; set; }
		
		[Column(@"Origination")]
		[Lib.NPoco.Column(@"Origination")]
		public byte Origination { get; set; }
		
		[Column(@"DateTime")]
		[Lib.NPoco.Column(@"DateTime")]
		public DateTime DateTime { get; set; }
		
		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every field here is a value type or an immutable
		/// string, so the copy shares nothing that can be changed through the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	public class Compare
	{
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			// Returns false at the first differing field. Message uses ordinal, case-sensitive
			// string equality, and DateTime compares ticks while ignoring Kind. A null argument
			// throws NullReferenceException on the first read.
			if (first.GUID != second.GUID)
				return false;
			else if (first.SwitchGUID != second.SwitchGUID)
				return false;
			else if (first.SessionID != second.SessionID)
				return false;
			else if (first.UserGUID != second.UserGUID)
				return false;
			else if (first.Message != second.Message)
				return false;
			else if (first.Origination != second.Origination)
				return false;
			else if (first.DateTime != second.DateTime)
				return false;
			else
				return true;
		}
	}

	public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Each call returns a fresh helper instance typed by this row class and SchemaName, and
		/// nothing is cached between calls.
		/// </summary>
		public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
