/*
 * Describes the BillingAccountNotesView view, whose rows join an account's number and type with a
 * note's text, subject, category, author and creation date, plus the site. SchemaDef and
 * SchemaName supply the column names, the latter optionally qualified as
 * "BillingAccountNotesView.Column". DTOBasic maps each column to a property by attribute for use
 * through the Query type.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using System;

namespace Unique.DTO.View.BillingAccountNotesView
{
public class SchemaDef
{
	/// <summary>
	/// The view name itself ends in "View", so a qualified name reads
	/// "BillingAccountNotesView.Note_Text", with the suffix kept.
	/// </summary>
	public const string TableOrViewName = "BillingAccountNotesView";
	public const string FdGUID = "GUID";
	public const string FdAccountNumber = "Account_Number";
	public const string FdAccountType = "Account_Type";
	public const string FdNoteText = "Note_Text";
	public const string FdNoteSubject = "Note_Subject";
	public const string FdNoteCategory = "Note_Category";
	public const string FdNoteCreatedBy = "Note_Created_By";
	public const string FdNoteCreationDate = "Note_Creation_Date";
	public const string FdSite = "Site";
	public const string FdSiteGUID = "SiteGUID";
             
      
}

/// <summary>
/// Has no state. Each Fn method returns its column string, prefixed with the view name and a dot
/// only when includeTableName is true.
/// </summary>
public class SchemaName
{

public string TableOrViewName() {
	return "BillingAccountNotesView";	
}
public string FnGUID(bool includeTableName = false) {
	  string blah = "GUID";
	if (includeTableName) {
		blah = "BillingAccountNotesView." + blah;
	}
	return blah;
}
public string FnAccountNumber(bool includeTableName = false) {
	  string blah = "Account_Number";
	if (includeTableName) {
		blah = "BillingAccountNotesView." + blah;
	}
	return blah;
}
public string FnAccountType(bool includeTableName = false) {
	  string blah = "Account_Type";
	if (includeTableName) {
		blah = "BillingAccountNotesView." + blah;
	}
	return blah;
}
public string FnNoteText(bool includeTableName = false) {
	  string blah = "Note_Text";
	if (includeTableName) {
		blah = "BillingAccountNotesView." + blah;
	}
	return blah;
}
public string FnNoteSubject(bool includeTableName = false) {
	  string blah = "Note_Subject";
	if (includeTableName) {
		blah = "BillingAccountNotesView." + blah;
	}
	return blah;
}
public string FnNoteCategory(bool includeTableName = false) {
	  string blah = "Note_Category";
	if (includeTableName) {
		blah = "BillingAccountNotesView." + blah;
	}
	return blah;
}
public string FnNoteCreatedBy(bool includeTableName = false) {
	  string blah = "Note_Created_By";
	if (includeTableName) {
		blah = "BillingAccountNotesView." + blah;
	}
	return blah;
}
/// <summary>
/// FnNoteCreationDate(true) returns "BillingAccountNotesView.Note_Creation_Date"; with the default
/// false it returns only "Note_Creation_Date".
/// </summary>
public string FnNoteCreationDate(bool includeTableName = false) {
	  string blah = "Note_Creation_Date";
	if (includeTableName) {
		blah = "BillingAccountNotesView." + blah;
	}
	return blah;
}
public string FnSite(bool includeTableName = false) {
	  string blah = "Site";
	if (includeTableName) {
		blah = "BillingAccountNotesView." + blah;
	}
	return blah;
}
public string FnSiteGUID(bool includeTableName = false) {
	  string blah = "SiteGUID";
	if (includeTableName) {
		blah = "BillingAccountNotesView." + blah;
	}
	return blah;
}
                
            
	}

/// <summary>
/// NoteCreationDate is a non-nullable DateTime, AccountType a non-nullable Byte and GUID a
/// non-nullable Guid, so an unset instance reads DateTime.MinValue, 0 and Guid.Empty for them.
/// SiteGUID is the only nullable value-typed property, and the string properties start as null.
/// </summary>
[Serializable]
[TableOrView("BillingAccountNotesView")]
[Unique.Lib.NPoco.TableName("BillingAccountNotesView")]
[Unique.Lib.NPoco.ExplicitColumns]
public class DTOBasic : IDTOBase, GUIDField
{
/// <summary>
/// Copies through MemberwiseClone. Every property is a value type or an immutable string, so the
/// clone stays independent of the source for all later property sets.
/// </summary>
public DTOBasic Copy()
{
 return (DTOBasic) MemberwiseClone();
}
///SchemaName:GUID - DataType:System.Guid
[Column("GUID")] [Unique.Lib.NPoco.Column("GUID")] public System.Guid GUID { get; set; }
///SchemaName:Account_Number - DataType:System.String
[Column("Account_Number")] [Unique.Lib.NPoco.Column("Account_Number")] public String AccountNumber { get; set; }
///SchemaName:Account_Type - DataType:System.Byte
[Column("Account_Type")] [Unique.Lib.NPoco.Column("Account_Type")] public Byte AccountType { get; set; }
///SchemaName:Note_Text - DataType:System.String
[Column("Note_Text")] [Unique.Lib.NPoco.Column("Note_Text")] public String NoteText { get; set; }
///SchemaName:Note_Subject - DataType:System.String
[Column("Note_Subject")] [Unique.Lib.NPoco.Column("Note_Subject")] public String NoteSubject { get; set; }
///SchemaName:Note_Category - DataType:System.String
[Column("Note_Category")] [Unique.Lib.NPoco.Column("Note_Category")] public String NoteCategory { get; set; }
///SchemaName:Note_Created_By - DataType:System.String
[Column("Note_Created_By")] [Unique.Lib.NPoco.Column("Note_Created_By")] public String NoteCreatedBy { get; set; }
///SchemaName:Note_Creation_Date - DataType:System.DateTime
[Column("Note_Creation_Date")] [Unique.Lib.NPoco.Column("Note_Creation_Date")] public DateTime NoteCreationDate { get; set; }
///SchemaName:Site - DataType:System.String
[Column("Site")] [Unique.Lib.NPoco.Column("Site")] public String Site { get; set; }
///SchemaName:SiteGUID - DataType:System.Guid
[Column("SiteGUID")] [Unique.Lib.NPoco.Column("SiteGUID")] public System.Guid? SiteGUID { get; set; }


}


/// <summary>
/// Adds nothing to CommonQuery. Its only content is the type argument that binds the base to this
/// view's DTOBasic.
/// </summary>
public class Query : CommonQuery<DTOBasic>
{
 
}
	
}
