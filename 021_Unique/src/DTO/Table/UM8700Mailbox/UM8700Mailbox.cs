/*
 * Describes the UM8700Mailbox table for the data layer. SchemaDef and SchemaName give its table
 * and column names, as constants and as methods that can prefix the table name. DTOBasic holds one
 * row, mapped through two parallel sets of Column attributes. Compare tests two rows for equality
 * column by column, and Query supplies a query helper typed on DTOBasic and SchemaName. Each
 * column name appears as a literal string in SchemaDef, in SchemaName and in both attribute sets,
 * so adding or renaming a column means editing all four places and adding a check to IsMatch.
 */
#define USE_MONKEYDAO
using System;
using System.Linq.Expressions;
using System.Data.Common;
using System.Windows;
using System.Xml.XPath;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;

namespace Unique.DTO.Table.UM8700Mailbox {
	/// <summary>
	/// Each name is a compile-time constant, so it can be used where C# requires a constant, such
	/// as an attribute argument or a switch case. The values must stay equal to the strings in
	/// SchemaName and in the Column attributes.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "UM8700Mailbox";
		public const string FdGUID = "GUID";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdMailboxNumber = "Mailbox_Number";
		public const string FdMailboxType = "Mailbox_Type";
		public const string FdDisplayName = "Display_Name";
		public const string FdFirstName = "First_Name";
		public const string FdMiddleName = "Middle_Name";
		public const string FdLastName = "Last_Name";
		public const string FdAllowICA = "Allow_ICA";
		public const string FdUM8700PromptLanguageGUID = "UM8700PromptLanguageGUID";
		public const string FdSponsorMailboxNumber = "Sponsor_Mailbox_Number";
		public const string FdUM8700SwitchSectionGUID = "UM8700SwitchSectionGUID";
		public const string FdTTSNameAlias = "TTS_Name_Alias";
		public const string FdIncludeInVoicemailDirectory = "Include_In_Voicemail_Directory";
		public const string FdWasPropagated = "Was_Propagated";
		public const string FdPropagate = "Propagate";
		public const string FdUM8700LanguagePackGUID = "UM8700LanguagePackGUID";
	}

	/// <summary>
	/// Returns the same names as SchemaDef, but from instance methods. When includeTableName is
	/// true, each Fn method prefixes "UM8700Mailbox.", for use where a query names the columns of
	/// more than one table.
	/// </summary>
	public class SchemaName {
		public string TableOrViewName (){
			return "UM8700Mailbox";
		}
		/// <summary>
		/// FnGUID() returns "GUID", and FnGUID(true) returns "UM8700Mailbox.GUID". Every other Fn
		/// method below follows this same pattern.
		/// </summary>
		public string FnGUID(bool includeTableName = false ){
			string returnString = "GUID";
			if (includeTableName) {
					returnString = "UM8700Mailbox." + returnString;
			}
			return returnString;
		}

		public string FnSwitchGUID(bool includeTableName = false ){
			string returnString = "SwitchGUID";
			if (includeTableName) {
					returnString = "UM8700Mailbox." + returnString;
			}
			return returnString;
		}

		public string FnMailboxNumber(bool includeTableName = false ){
			string returnString = "Mailbox_Number";
			if (includeTableName) {
					returnString = "UM8700Mailbox." + returnString;
			}
			return returnString;
		}

		public string FnMailboxType(bool includeTableName = false ){
			string returnString = "Mailbox_Type";
			if (includeTableName) {
					returnString = "UM8700Mailbox." + returnString;
			}
			return returnString;
		}

		public string FnDisplayName(bool includeTableName = false ){
			string returnString = "Display_Name";
			if (includeTableName) {
					returnString = "UM8700Mailbox." + returnString;
			}
			return returnString;
		}

		public string FnFirstName(bool includeTableName = false ){
			string returnString = "First_Name";
			if (includeTableName) {
					returnString = "UM8700Mailbox." + returnString;
			}
			return returnString;
		}

		public string FnMiddleName(bool includeTableName = false ){
			string returnString = "Middle_Name";
			if (includeTableName) {
					returnString = "UM8700Mailbox." + returnString;
			}
			return returnString;
		}

		public string FnLastName(bool includeTableName = false ){
			string returnString = "Last_Name";
			if (includeTableName) {
					returnString = "UM8700Mailbox." + returnString;
			}
			return returnString;
		}

		public string FnAllowICA(bool includeTableName = false ){
			string returnString = "Allow_ICA";
			if (includeTableName) {
					returnString = "UM8700Mailbox." + returnString;
			}
			return returnString;
		}

		public string FnUM8700PromptLanguageGUID(bool includeTableName = false ){
			string returnString = "UM8700PromptLanguageGUID";
			if (includeTableName) {
					returnString = "UM8700Mailbox." + returnString;
			}
			return returnString;
		}

		public string FnSponsorMailboxNumber(bool includeTableName = false ){
			string returnString = "Sponsor_Mailbox_Number";
			if (includeTableName) {
					returnString = "UM8700Mailbox." + returnString;
			}
			return returnString;
		}

		public string FnUM8700SwitchSectionGUID(bool includeTableName = false ){
			string returnString = "UM8700SwitchSectionGUID";
			if (includeTableName) {
					returnString = "UM8700Mailbox." + returnString;
			}
			return returnString;
		}

		public string FnTTSNameAlias(bool includeTableName = false ){
			string returnString = "TTS_Name_Alias";
			if (includeTableName) {
					returnString = "UM8700Mailbox." + returnString;
			}
			return returnString;
		}

		public string FnIncludeInVoicemailDirectory(bool includeTableName = false ){
			string returnString = "Include_In_Voicemail_Directory";
			if (includeTableName) {
					returnString = "UM8700Mailbox." + returnString;
			}
			return returnString;
		}

		public string FnWasPropagated(bool includeTableName = false ){
			string returnString = "Was_Propagated";
			if (includeTableName) {
					returnString = "UM8700Mailbox." + returnString;
			}
			return returnString;
		}

		public string FnPropagate(bool includeTableName = false ){
			string returnString = "Propagate";
			if (includeTableName) {
					returnString = "UM8700Mailbox." + returnString;
			}
			return returnString;
		}

		public string FnUM8700LanguagePackGUID(bool includeTableName = false ){
			string returnString = "UM8700LanguagePackGUID";
			if (includeTableName) {
					returnString = "UM8700Mailbox." + returnString;
			}
			return returnString;
		}
	}

	/// <summary>  Data Transfer Object (DTO) for UM8700Mailbox Table </summary>
	[Serializable]
	[TableOrView("UM8700Mailbox")]
	[TableName("UM8700Mailbox")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		/// <summary>
		/// GUID is the primary key in both mappings. The class-level NPoco PrimaryKey attribute
		/// names the GUID column, and the Reflection PrimaryKey attribute marks this property.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID { get; set; }
		/// <summary>
		/// Mailbox numbers are held as strings, so IsMatch compares their exact text: "0100" and
		/// "100" count as different.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Mailbox_Number")]
		[Unique.Lib.NPoco.Column("Mailbox_Number")]
		public string MailboxNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Mailbox_Type")]
		[Unique.Lib.NPoco.Column("Mailbox_Type")]
		public byte MailboxType { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Display_Name")]
		[Unique.Lib.NPoco.Column("Display_Name")]
		public string DisplayName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("First_Name")]
		[Unique.Lib.NPoco.Column("First_Name")]
		public string FirstName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Middle_Name")]
		[Unique.Lib.NPoco.Column("Middle_Name")]
		public string MiddleName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Last_Name")]
		[Unique.Lib.NPoco.Column("Last_Name")]
		public string LastName { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Allow_ICA")]
		[Unique.Lib.NPoco.Column("Allow_ICA")]
		public bool AllowICA { get; set; }
		/// <summary>
		/// Nullable, so a row with no prompt language reads as null. IsMatch treats two nulls as
		/// equal, and a null against any value as different.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("UM8700PromptLanguageGUID")]
		[Unique.Lib.NPoco.Column("UM8700PromptLanguageGUID")]
		public System.Guid? UM8700PromptLanguageGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Sponsor_Mailbox_Number")]
		[Unique.Lib.NPoco.Column("Sponsor_Mailbox_Number")]
		public string SponsorMailboxNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("UM8700SwitchSectionGUID")]
		[Unique.Lib.NPoco.Column("UM8700SwitchSectionGUID")]
		public System.Guid? UM8700SwitchSectionGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("TTS_Name_Alias")]
		[Unique.Lib.NPoco.Column("TTS_Name_Alias")]
		public string TTSNameAlias { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Include_In_Voicemail_Directory")]
		[Unique.Lib.NPoco.Column("Include_In_Voicemail_Directory")]
		public bool IncludeInVoicemailDirectory { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Was_Propagated")]
		[Unique.Lib.NPoco.Column("Was_Propagated")]
		public bool WasPropagated { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Propagate")]
		[Unique.Lib.NPoco.Column("Propagate")]
		public bool Propagate { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("UM8700LanguagePackGUID")]
		[Unique.Lib.NPoco.Column("UM8700LanguagePackGUID")]
		public System.Guid? UM8700LanguagePackGUID { get; set; }
		/// <summary>
		///   Copies the current object to a new instance
		/// </summary>
		/// <returns> Returns a new instance of the DTO</returns>
		public DTOBasic Copy() {
			// Every property is either a value type or an immutable string, so reassigning a field
			// on the shallow copy leaves the original unchanged.
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	/// <summary>
	/// Holds only the static IsMatch, which decides whether two mailbox rows carry identical
	/// values.
	/// </summary>
	public class Compare {
		/// <summary>
		/// Checks every property of DTOBasic in declaration order, returns false at the first
		/// difference, and returns true only when all of them match. Both arguments must be
		/// non-null, because a null one throws NullReferenceException at the first property read. A
		/// property added to DTOBasic is not compared until a check for it is added here.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second) {
			if (first.GUID != second.GUID) {
				return false;
			}
			if (first.SwitchGUID != second.SwitchGUID) {
				return false;
			}
			// String != compares by value and ordinally. Two nulls match, but null and "" do not,
			// and case matters, so "Main" and "main" differ.
			if (first.MailboxNumber != second.MailboxNumber) {
				return false;
			}
			if (first.MailboxType != second.MailboxType) {
				return false;
			}
			if (first.DisplayName != second.DisplayName) {
				return false;
			}
			if (first.FirstName != second.FirstName) {
				return false;
			}
			if (first.MiddleName != second.MiddleName) {
				return false;
			}
			if (first.LastName != second.LastName) {
				return false;
			}
			if (first.AllowICA != second.AllowICA) {
				return false;
			}
			// This is a lifted comparison on Guid?, so the two values are equal only when both are
			// null or both hold the same Guid.
			if (first.UM8700PromptLanguageGUID != second.UM8700PromptLanguageGUID) {
				return false;
			}
			if (first.SponsorMailboxNumber != second.SponsorMailboxNumber) {
				return false;
			}
			if (first.UM8700SwitchSectionGUID != second.UM8700SwitchSectionGUID) {
				return false;
			}
			if (first.TTSNameAlias != second.TTSNameAlias) {
				return false;
			}
			if (first.IncludeInVoicemailDirectory != second.IncludeInVoicemailDirectory) {
				return false;
			}
			if (first.WasPropagated != second.WasPropagated) {
				return false;
			}
			if (first.Propagate != second.Propagate) {
				return false;
			}
			if (first.UM8700LanguagePackGUID != second.UM8700LanguagePackGUID) {
				return false;
			}
			return true;
		}
	}

	/// <summary>
	/// Inherits CommonTableQuery&lt;DTOBasic&gt;. GetHelper builds a new InstanceTableQuery on each
	/// call, so callers never share a helper, and its type arguments bind it to this table's
	/// DTOBasic and SchemaName.
	/// </summary>
	public class Query : CommonTableQuery<DTOBasic> {
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
