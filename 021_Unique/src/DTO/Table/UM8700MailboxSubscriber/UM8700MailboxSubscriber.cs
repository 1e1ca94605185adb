/*
 * Describes the UM8700MailboxSubscriber table for the data layer. SchemaDef lists the table and
 * column names as constants, and SchemaName returns the same names from methods that can prefix
 * the table name. DTOBasic holds one row, keyed by GUID and linked by a required
 * UM8700MailboxGUID, with each property mapped through both the Reflection and NPoco Column
 * attributes. Compare.IsMatch tests two rows column by column, and Query.GetHelper hands out a
 * query helper typed on DTOBasic and SchemaName. A new column needs a constant, a method, a
 * property with both attributes and a check in IsMatch.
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

namespace Unique.DTO.Table.UM8700MailboxSubscriber {
	/// <summary>
	/// These constants duplicate the strings in SchemaName and the Column attributes, so all of
	/// them must change together.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "UM8700MailboxSubscriber";
		public const string FdGUID = "GUID";
		public const string FdUM8700MailboxGUID = "UM8700MailboxGUID";
		public const string FdEmailAddress = "Email_Address";
		public const string FdMailboxSubscriberTimeZoneGUID = "MailboxSubscriberTimeZoneGUID";
		public const string FdUM8700ClassOfServiceMailboxGUID = "UM8700ClassOfServiceMailboxGUID";
		public const string FdEnableCondition = "Enable_Condition";
		public const string FdSetupRequired = "Setup_Required";
		public const string FdPersonalAssistanceOn = "Personal_Assistance_On";
		public const string FdAcceptMessageCondition = "Accept_Message_Condition";
		public const string FdPasswordResetStatus = "Password_Reset_Status";
		public const string FdUseSystemSecurityPolicy = "Use_System_Security_Policy";
		public const string FdAllowPasswordReset = "Allow_Password_Reset";
	}

	/// <summary>
	/// When includeTableName is true, each Fn method prefixes "UM8700MailboxSubscriber.". For
	/// example, FnEmailAddress(true) returns "UM8700MailboxSubscriber.Email_Address", and
	/// FnEmailAddress() returns "Email_Address".
	/// </summary>
	public class SchemaName {
		public string TableOrViewName (){
			return "UM8700MailboxSubscriber";
		}
		public string FnGUID(bool includeTableName = false ){
			string returnString = "GUID";
			if (includeTableName) {
					returnString = "UM8700MailboxSubscriber." + returnString;
			}
			return returnString;
		}

		public string FnUM8700MailboxGUID(bool includeTableName = false ){
			string returnString = "UM8700MailboxGUID";
			if (includeTableName) {
					returnString = "UM8700MailboxSubscriber." + returnString;
			}
			return returnString;
		}

		public string FnEmailAddress(bool includeTableName = false ){
			string returnString = "Email_Address";
			if (includeTableName) {
					returnString = "UM8700MailboxSubscriber." + returnString;
			}
			return returnString;
		}

		public string FnMailboxSubscriberTimeZoneGUID(bool includeTableName = false ){
			string returnString = "MailboxSubscriberTimeZoneGUID";
			if (includeTableName) {
					returnString = "UM8700MailboxSubscriber." + returnString;
			}
			return returnString;
		}

		public string FnUM8700ClassOfServiceMailboxGUID(bool includeTableName = false ){
			string returnString = "UM8700ClassOfServiceMailboxGUID";
			if (includeTableName) {
					returnString = "UM8700MailboxSubscriber." + returnString;
			}
			return returnString;
		}

		public string FnEnableCondition(bool includeTableName = false ){
			string returnString = "Enable_Condition";
			if (includeTableName) {
					returnString = "UM8700MailboxSubscriber." + returnString;
			}
			return returnString;
		}

		public string FnSetupRequired(bool includeTableName = false ){
			string returnString = "Setup_Required";
			if (includeTableName) {
					returnString = "UM8700MailboxSubscriber." + returnString;
			}
			return returnString;
		}

		public string FnPersonalAssistanceOn(bool includeTableName = false ){
			string returnString = "Personal_Assistance_On";
			if (includeTableName) {
					returnString = "UM8700MailboxSubscriber." + returnString;
			}
			return returnString;
		}

		public string FnAcceptMessageCondition(bool includeTableName = false ){
			string returnString = "Accept_Message_Condition";
			if (includeTableName) {
					returnString = "UM8700MailboxSubscriber." + returnString;
			}
			return returnString;
		}

		public string FnPasswordResetStatus(bool includeTableName = false ){
			string returnString = "Password_Reset_Status";
			if (includeTableName) {
					returnString = "UM8700MailboxSubscriber." + returnString;
			}
			return returnString;
		}

		public string FnUseSystemSecurityPolicy(bool includeTableName = false ){
			string returnString = "Use_System_Security_Policy";
			if (includeTableName) {
					returnString = "UM8700MailboxSubscriber." + returnString;
			}
			return returnString;
		}

		public string FnAllowPasswordReset(bool includeTableName = false ){
			string returnString = "Allow_Password_Reset";
			if (includeTableName) {
					returnString = "UM8700MailboxSubscriber." + returnString;
			}
			return returnString;
		}
	}

	/// <summary>  Data Transfer Object (DTO) for UM8700MailboxSubscriber Table </summary>
	[Serializable]
	[TableOrView("UM8700MailboxSubscriber")]
	[TableName("UM8700MailboxSubscriber")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		/// <summary>
		/// GUID is the primary key in both mappings: the NPoco PrimaryKey attribute on the class
		/// names this column, and the Reflection attribute marks this property.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		/// <summary>
		/// A non-nullable Guid, so every subscriber row carries a UM8700MailboxGUID value, while
		/// the other Guid columns below are nullable.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("UM8700MailboxGUID")]
		[Unique.Lib.NPoco.Column("UM8700MailboxGUID")]
		public System.Guid UM8700MailboxGUID { get; set; }
		/// <summary>
		/// Held as a string and compared exactly in IsMatch, so two values that differ only in
		/// letter case count as different.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Email_Address")]
		[Unique.Lib.NPoco.Column("Email_Address")]
		public string EmailAddress { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("MailboxSubscriberTimeZoneGUID")]
		[Unique.Lib.NPoco.Column("MailboxSubscriberTimeZoneGUID")]
		public System.Guid? MailboxSubscriberTimeZoneGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("UM8700ClassOfServiceMailboxGUID")]
		[Unique.Lib.NPoco.Column("UM8700ClassOfServiceMailboxGUID")]
		public System.Guid? UM8700ClassOfServiceMailboxGUID { get; set; }
		/// <summary>
		/// A byte? holds 0 to 255 or null. Null is a separate state from 0, and IsMatch treats it
		/// that way.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Enable_Condition")]
		[Unique.Lib.NPoco.Column("Enable_Condition")]
		public byte? EnableCondition { get; set; }
		/// <summary>
		/// Non-nullable bools, so these flags read back as true or false and are never null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Setup_Required")]
		[Unique.Lib.NPoco.Column("Setup_Required")]
		public bool SetupRequired { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Personal_Assistance_On")]
		[Unique.Lib.NPoco.Column("Personal_Assistance_On")]
		public bool PersonalAssistanceOn { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Accept_Message_Condition")]
		[Unique.Lib.NPoco.Column("Accept_Message_Condition")]
		public byte? AcceptMessageCondition { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Password_Reset_Status")]
		[Unique.Lib.NPoco.Column("Password_Reset_Status")]
		public byte? PasswordResetStatus { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Use_System_Security_Policy")]
		[Unique.Lib.NPoco.Column("Use_System_Security_Policy")]
		public bool UseSystemSecurityPolicy { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Allow_Password_Reset")]
		[Unique.Lib.NPoco.Column("Allow_Password_Reset")]
		public bool AllowPasswordReset { get; set; }
		/// <summary>
		///   Copies the current object to a new instance
		/// </summary>
		/// <returns> Returns a new instance of the DTO</returns>
		public DTOBasic Copy() {
			// Every property is a value type or an immutable string, so the shallow copy from
			// MemberwiseClone can be edited without changing the original.
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	public class Compare {
		/// <summary>
		/// Checks all twelve properties in declaration order and returns false at the first
		/// difference, so true means every column is equal. Both rows must be non-null, because
		/// first.GUID or second.GUID throws NullReferenceException otherwise.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second) {
			if (first.GUID != second.GUID) {
				return false;
			}
			if (first.UM8700MailboxGUID != second.UM8700MailboxGUID) {
				return false;
			}
			// String != is an ordinal value comparison: two nulls are equal, null and "" are not,
			// and case counts.
			if (first.EmailAddress != second.EmailAddress) {
				return false;
			}
			if (first.MailboxSubscriberTimeZoneGUID != second.MailboxSubscriberTimeZoneGUID) {
				return false;
			}
			if (first.UM8700ClassOfServiceMailboxGUID != second.UM8700ClassOfServiceMailboxGUID) {
				return false;
			}
			// A lifted byte? comparison: null against 0 is a difference, and only null against
			// null or equal numbers match.
			if (first.EnableCondition != second.EnableCondition) {
				return false;
			}
			if (first.SetupRequired != second.SetupRequired) {
				return false;
			}
			if (first.PersonalAssistanceOn != second.PersonalAssistanceOn) {
				return false;
			}
			if (first.AcceptMessageCondition != second.AcceptMessageCondition) {
				return false;
			}
			if (first.PasswordResetStatus != second.PasswordResetStatus) {
				return false;
			}
			if (first.UseSystemSecurityPolicy != second.UseSystemSecurityPolicy) {
				return false;
			}
			if (first.AllowPasswordReset != second.AllowPasswordReset) {
				return false;
			}
			return true;
		}
	}

	public class Query : CommonTableQuery<DTOBasic> {
		/// <summary>
		/// Builds a fresh InstanceTableQuery on each call, tying the helper to this file's DTOBasic
		/// and its SchemaName methods.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
