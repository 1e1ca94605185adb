/*
 * Maps one ActionCustomization row, which gives an action key a custom name and help text.
 * SchemaDef and SchemaName supply the column names, DTOBasic carries the row, Compare checks two
 * rows, and Query hands out a helper built from DTOBasic and SchemaName.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.ActionCustomization
{
	public class SchemaDef
	{
		public const string TableOrViewName = "ActionCustomization";
		public const string FdGUID = "GUID";
		public const string FdActionKey = "ActionKey";
		public const string FdCustomActionName = "Custom_Action_Name";
		public const string FdCustomActionHelp = "Custom_Action_Help";
	}

	public class SchemaName
	{
		/// <summary>
		/// Fn methods return the bare column name, or with includeTableName true the qualified
		/// form, e.g. FnActionKey(true) gives "ActionCustomization.ActionKey".
		/// </summary>
		public string TableOrViewName() { return "ActionCustomization";}
		public string FnGUID(bool includeTableName = false) 
		{
		    string fieldName = "GUID";
		    if (includeTableName)
		    {
		        fieldName = "ActionCustomization" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnActionKey(bool includeTableName = false) 
		{
		    string fieldName = "ActionKey";
		    if (includeTableName)
		    {
		        fieldName = "ActionCustomization" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnCustomActionName(bool includeTableName = false) 
		{
		    string fieldName = "Custom_Action_Name";
		    if (includeTableName)
		    {
		        fieldName = "ActionCustomization" + "." + fieldName;
		    }
		    return fieldName;
		}
		public string FnCustomActionHelp(bool includeTableName = false) 
		{
		    string fieldName = "Custom_Action_Help";
		    if (includeTableName)
		    {
		        fieldName = "ActionCustomization" + "." + fieldName;
		    }
		    return fieldName;
		}
	}

	/// <summary>
	/// Both primary-key attributes point at the ActionKey string, not GUID, even though the class
	/// implements GUIDField; GUID is mapped as an ordinary column.
	/// </summary>
	[Serializable]
	[TableOrView("ActionCustomization")]
	[TableName("ActionCustomization")]
	[Unique.Lib.NPoco.PrimaryKey("ActionKey")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// Default System.Guid Value = [00000000-0000-0000-0000-000000000000]
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		/// <summary>
		/// Key column is "ActionKey" with no underscore, while ActionKeyDefinition names its key
		/// column "Action_Key".
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ActionKey")]
		[Unique.Lib.NPoco.Column("ActionKey")]
		public string ActionKey { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Custom_Action_Name")]
		[Unique.Lib.NPoco.Column("Custom_Action_Name")]
		public string CustomActionName { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Custom_Action_Help")]
		[Unique.Lib.NPoco.Column("Custom_Action_Help")]
		public string CustomActionHelp { get; set; }

		/// <summary>
		/// Shallow MemberwiseClone; every property is a Guid or an immutable string, so the copy is
		/// independent.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	public class Compare
	{
		/// <summary>
		/// Stops at the first difference. ActionKey compares case-sensitively, so "Edit" and "edit"
		/// do not match; a null argument throws NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID)										return false;
			if (first.ActionKey != second.ActionKey)							return false;
			if (first.CustomActionName != second.CustomActionName)				return false;
			if (first.CustomActionHelp != second.CustomActionHelp)				return false;

			return true;
		}
	}

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Creates a new helper on each call.
		/// </summary>
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
