/*
 * Maps one row of the SubscriberNotesView view to a .NET object with one property per column. Each
 * property carries two column attributes, one from Unique.Utilities.DTO.Reflection and one from
 * Unique.Lib.NPoco, and both take the name from this view's SchemaDef constants, so the two
 * mappings always name the same column. Only Disabled is nullable (bool?); GUID, SiteGUID and
 * NoteCreationDate are non-nullable value types that start at Guid.Empty or DateTime.MinValue on a
 * new instance.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.SubscriberNotesView
{
	/// <summary>
	/// TableOrView and TableName both name the view; ExplicitColumns is NPoco's marker that only
	/// properties with a Column attribute are mapped, and every property here has one.
	/// </summary>
	[Serializable]
	[TableOrView("SubscriberNotesView")]
	[TableName("SubscriberNotesView")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{ 
		/// <summary>
		/// SubscriberNotesView.GUID
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public Guid GUID { get; set; }
		/// <summary>
		/// SubscriberNotesView.First_Name
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdFirstName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdFirstName)]
		public string FirstName { get; set; }
		/// <summary>
		/// SubscriberNotesView.Last_Name
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdLastName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdLastName)]
		public string LastName { get; set; }
		/// <summary>
		/// SubscriberNotesView.Note_Text
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdNoteText)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdNoteText)]
		public string NoteText { get; set; }
		/// <summary>
		/// SubscriberNotesView.Note_Subject
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdNoteSubject)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdNoteSubject)]
		public string NoteSubject { get; set; }
		/// <summary>
		/// SubscriberNotesView.Note_Category
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdNoteCategory)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdNoteCategory)]
		public string NoteCategory { get; set; }
		/// <summary>
		/// SubscriberNotesView.Note_Created_By
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdNoteCreatedBy)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdNoteCreatedBy)]
		public string NoteCreatedBy { get; set; }
		/// <summary>
		/// SubscriberNotesView.Note_Creation_Date
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdNoteCreationDate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdNoteCreationDate)]
		public DateTime NoteCreationDate { get; set; }
		/// <summary>
		/// SubscriberNotesView.Site
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSite)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSite)]
		public string Site { get; set; }
		/// <summary>
		/// SubscriberNotesView.SiteGUID
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSiteGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
		public Guid SiteGUID { get; set; }
		/// <summary>
		/// SubscriberNotesView.Disabled
		/// </summary>	
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdDisabled)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdDisabled)]
		public bool? Disabled { get; set; }
		/// <summary>
		/// Returns a shallow copy made by MemberwiseClone; all properties are strings or value
		/// types, so assigning a property on the copy leaves the original unchanged.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}
}
