/*
 * Maps the NoteCategory table, which holds a category name, a schema key and an HTML note
 * template. It uses the same parts as the other table files: constant and method forms of the
 * column names, a row class with both mapping attributes, a field-by-field comparison and a query
 * helper factory.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.NoteCategory
{
	public class SchemaDef
	{
		public const string TableOrViewName = "NoteCategory";
		public const string FdGUID = "GUID";
		public const string FdCategoryName = "CategoryName";
		public const string FdSchemaKey = "SchemaKey";
		public const string FdNoteTemplateHTML = "NoteTemplateHTML";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "NoteCategory";
		}

		/// <summary>
		/// Returns the bare name by default; FnGUID(true) returns "NoteCategory.GUID".
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			var fnName = "GUID";
			if (includeTableName) fnName = "NoteCategory." + fnName;
			return fnName;
		}

		public string FnCategoryName(bool includeTableName = false)
		{
			var fnName = "CategoryName";
			if (includeTableName) fnName = "NoteCategory." + fnName;
			return fnName;
		}

		public string FnSchemaKey(bool includeTableName = false)
		{
			var fnName = "SchemaKey";
			if (includeTableName) fnName = "NoteCategory." + fnName;
			return fnName;
		}

		public string FnNoteTemplateHTML(bool includeTableName = false)
		{
			var fnName = "NoteTemplateHTML";
			if (includeTableName) fnName = "NoteCategory." + fnName;
			return fnName;
		}
	}

	[Serializable]
	[TableOrView("NoteCategory")]
	[Unique.Lib.NPoco.TableName("NoteCategory")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[PrimaryKey]
		[Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Column("CategoryName")]
		[Unique.Lib.NPoco.Column("CategoryName")]
		public string CategoryName { get; set; }

		[Column("SchemaKey")]
		[Unique.Lib.NPoco.Column("SchemaKey")]
		public string SchemaKey { get; set; }

		[Column("NoteTemplateHTML")]
		[Unique.Lib.NPoco.Column("NoteTemplateHTML")]
		public string NoteTemplateHTML { get; set; }

		/// <summary>
		/// The shallow copy is still independent of the original, since the four properties are a
		/// Guid and three immutable strings.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}

	public class Compare
	{
		/// <summary>
		/// Checks the four properties in order and returns false at the first difference. String
		/// checks are ordinal, so a CategoryName that differs only in case does not match, and null
		/// matches only null. Neither argument may be null.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID) { return false; }
			if (first.CategoryName != second.CategoryName) { return false; }
			if (first.SchemaKey != second.SchemaKey) { return false; }
			if (first.NoteTemplateHTML != second.NoteTemplateHTML) { return false; }
			return true;
		}
	}

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// New helper on each call, typed on DTOBasic and SchemaName.
		/// </summary>
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
		{
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic,SchemaName>();
		}
	}
}
