/*
 * Maps one row of the System_Action_Key_Definition table, which pairs an action key with an action
 * name. SchemaDef and SchemaName give its names, DTOBasic carries the row, Compare checks two
 * rows, and Query hands out a helper.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.ActionKeyDefinition
{
    /// <summary>
    /// Holds the table name System_Action_Key_Definition, which does not match the namespace, so
    /// any SQL must use these names.
    /// </summary>
    public class SchemaDef
	{
		public const string TableOrViewName = "System_Action_Key_Definition";
		public const string FdGUID = "GUID";
		public const string FdActionKey = "Action_Key";
		public const string FdActionName = "Action_Name";
	}

	/// <summary>
	/// Every qualified name uses the full table name, e.g. FnActionKey(true) gives
	/// "System_Action_Key_Definition.Action_Key".
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName() { return "System_Action_Key_Definition";}
		public string FnGUID(bool includeTableName = false) 
		{
		    string fieldName = "GUID";
		    if (includeTableName)
		    {
		        fieldName = "System_Action_Key_Definition" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnActionKey(bool includeTableName = false) 
		{
		    string fieldName = "Action_Key";
		    if (includeTableName)
		    {
		        fieldName = "System_Action_Key_Definition" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnActionName(bool includeTableName = false) 
		{
		    string fieldName = "Action_Name";
		    if (includeTableName)
		    {
		        fieldName = "System_Action_Key_Definition" + "." + fieldName;
		    }
		    return fieldName;
		}
	}

	/// <summary>
	/// The primary key is the Action_Key string, not GUID, though the class implements GUIDField.
	/// </summary>
	[Serializable]
	[TableOrView("System_Action_Key_Definition")]
	[TableName("System_Action_Key_Definition")]
	[Unique.Lib.NPoco.PrimaryKey("Action_Key")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// Default System.Guid Value = [00000000-0000-0000-0000-000000000000]
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Action_Key")]
		[Unique.Lib.NPoco.Column("Action_Key")]
		public string ActionKey { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Action_Name")]
		[Unique.Lib.NPoco.Column("Action_Name")]
		public string ActionName { get; set; }

		/// <summary>
		/// Shallow copy; with only a Guid and strings, nothing is shared that could change.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	public class Compare
	{
		/// <summary>
		/// Returns false at the first differing property, comparing strings by ordinal value; a
		/// null argument throws NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID)										return false;
			if (first.ActionKey != second.ActionKey)							return false;
			if (first.ActionName != second.ActionName)							return false;

			return true;
		}
	}

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			// Each call returns a new helper instance.
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
