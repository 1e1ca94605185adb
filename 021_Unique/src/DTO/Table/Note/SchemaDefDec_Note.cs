/*
 * Maps the Note table in the same pattern as the other table files. A note has text, HTML, a
 * subject, an author, a date, the record it relates to and an optional category. SchemaDef and
 * SchemaName give the column names, DTOBasic holds a row, Compare.IsMatch compares two rows and
 * Query.GetHelper builds a typed query helper. The names in SchemaDef, SchemaName and both Column
 * attributes must stay equal.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.Note
{
	public class SchemaDef
	{
		public const string TableOrViewName = "Note";
		public const string FdGUID = "GUID";
		public const string FdNoteText = "NoteText";
		public const string FdNoteDate = "NoteDate";
		public const string FdSubject = "Subject";
		public const string FdAuthorName = "AuthorName";
		public const string FdNoteHTML = "NoteHTML";
		public const string FdRelatedRecordGUID = "RelatedRecordGUID";
		public const string FdCategoryGUID = "CategoryGUID";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "Note";
		}

		/// <summary>
		/// With includeTableName true the name becomes "Note.GUID". The other Fn methods prefix
		/// "Note." the same way.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			var fnName = "GUID";
			if (includeTableName) fnName = "Note." + fnName;
			return fnName;
		}

		public string FnNoteText(bool includeTableName = false)
		{
			var fnName = "NoteText";
			if (includeTableName) fnName = "Note." + fnName;
			return fnName;
		}

		public string FnNoteDate(bool includeTableName = false)
		{
			var fnName = "NoteDate";
			if (includeTableName) fnName = "Note." + fnName;
			return fnName;
		}

		public string FnSubject(bool includeTableName = false)
		{
			var fnName = "Subject";
			if (includeTableName) fnName = "Note." + fnName;
			return fnName;
		}

		public string FnAuthorName(bool includeTableName = false)
		{
			var fnName = "AuthorName";
			if (includeTableName) fnName = "Note." + fnName;
			return fnName;
		}

		public string FnNoteHTML(bool includeTableName = false)
		{
			var fnName = "NoteHTML";
			if (includeTableName) fnName = "Note." + fnName;
			return fnName;
		}

		public string FnRelatedRecordGUID(bool includeTableName = false)
		{
			var fnName = "RelatedRecordGUID";
			if (includeTableName) fnName = "Note." + fnName;
			return fnName;
		}

		public string FnCategoryGUID(bool includeTableName = false)
		{
			var fnName = "CategoryGUID";
			if (includeTableName) fnName = "Note." + fnName;
			return fnName;
		}
	}

	[Serializable]
	[TableOrView("Note")]
	[Unique.Lib.NPoco.TableName("Note")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[PrimaryKey]
		[Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Column("NoteText")]
		[Unique.Lib.NPoco.Column("NoteText")]
		public string NoteText { get; set; }

		/// <summary>
		/// NoteDate and RelatedRecordGUID are non-nullable, so a row always holds a value for them.
		/// CategoryGUID is nullable, so a note may have no category.
		/// </summary>
		[Column("NoteDate")]
		[Unique.Lib.NPoco.Column("NoteDate")]
		public DateTime NoteDate { get; set; }

		[Column("Subject")]
		[Unique.Lib.NPoco.Column("Subject")]
		public string Subject { get; set; }

		[Column("AuthorName")]
		[Unique.Lib.NPoco.Column("AuthorName")]
		public string AuthorName { get; set; }

		[Column("NoteHTML")]
		[Unique.Lib.NPoco.Column("NoteHTML")]
		public string NoteHTML { get; set; }

		[Column("RelatedRecordGUID")]
		[Unique.Lib.NPoco.Column("RelatedRecordGUID")]
		public Guid RelatedRecordGUID { get; set; }

		[Column("CategoryGUID")]
		[Unique.Lib.NPoco.Column("CategoryGUID")]
		public Guid? CategoryGUID { get; set; }

		/// <summary>
		/// Shallow copy. All properties are strings or value types, so changes to the copy do not
		/// reach the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}

	public class Compare
	{
		/// <summary>
		/// Returns false at the first differing property. DateTime != compares ticks only and
		/// ignores Kind, so a UTC and a local NoteDate with equal ticks match. NoteText and
		/// NoteHTML are compared separately as ordinal strings, so the same text with different
		/// markup does not match. Both arguments must be non-null.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID) { return false; }
			if (first.NoteText != second.NoteText) { return false; }
			if (first.NoteDate != second.NoteDate) { return false; }
			if (first.Subject != second.Subject) { return false; }
			if (first.AuthorName != second.AuthorName) { return false; }
			if (first.NoteHTML != second.NoteHTML) { return false; }
			if (first.RelatedRecordGUID != second.RelatedRecordGUID) { return false; }
			if (first.CategoryGUID != second.CategoryGUID) { return false; }
			return true;
		}
	}

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Returns a fresh helper on each call, typed on this namespace's DTOBasic and SchemaName.
		/// </summary>
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
		{
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic,SchemaName>();
		}
	}
}
