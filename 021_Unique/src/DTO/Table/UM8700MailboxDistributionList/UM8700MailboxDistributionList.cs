/*
 * Describes the UM8700MailboxDistributionList table. SchemaName returns its table and column
 * names, optionally prefixed with the table name. DTOBasic holds one row, keyed by GUID and mapped
 * through both the Reflection and NPoco Column attributes. Compare.IsMatch tests two rows for
 * equality, and Query.GetHelper returns a query helper bound to DTOBasic and SchemaName. Each row
 * holds a required UM8700MailboxGUID, an optional UM8700DigitalNetworkingMailboxGUID, a byte type
 * value and four bool flags.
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

namespace Unique.DTO.Table.UM8700MailboxDistributionList {
	/// <summary>
	/// The names are literal strings that must match the Column attributes on DTOBasic. For
	/// example, FnAcceptMessageFromType(true) returns
	/// "UM8700MailboxDistributionList.Accept_Message_From_Type", and FnAcceptMessageFromType()
	/// returns "Accept_Message_From_Type".
	/// </summary>
	public class SchemaName {
		public string TableOrViewName (){
			return "UM8700MailboxDistributionList";
		}
		public string FnGUID(bool includeTableName = false ){
			string returnString = "GUID";
			if (includeTableName) {
					returnString = "UM8700MailboxDistributionList." + returnString;
			}
			return returnString;
		}

		public string FnUM8700MailboxGUID(bool includeTableName = false ){
			string returnString = "UM8700MailboxGUID";
			if (includeTableName) {
					returnString = "UM8700MailboxDistributionList." + returnString;
			}
			return returnString;
		}

		public string FnUM8700DigitalNetworkingMailboxGUID(bool includeTableName = false ){
			string returnString = "UM8700DigitalNetworkingMailboxGUID";
			if (includeTableName) {
					returnString = "UM8700MailboxDistributionList." + returnString;
			}
			return returnString;
		}

		public string FnAcceptMessageFromType(bool includeTableName = false ){
			string returnString = "Accept_Message_From_Type";
			if (includeTableName) {
					returnString = "UM8700MailboxDistributionList." + returnString;
			}
			return returnString;
		}

		public string FnSuppressNotificationSMS(bool includeTableName = false ){
			string returnString = "Suppress_Notification_SMS";
			if (includeTableName) {
					returnString = "UM8700MailboxDistributionList." + returnString;
			}
			return returnString;
		}

		public string FnSuppressNotificationMWI(bool includeTableName = false ){
			string returnString = "Suppress_Notification_MWI";
			if (includeTableName) {
					returnString = "UM8700MailboxDistributionList." + returnString;
			}
			return returnString;
		}

		public string FnSuppressNotificationIMN(bool includeTableName = false ){
			string returnString = "Suppress_Notification_IMN";
			if (includeTableName) {
					returnString = "UM8700MailboxDistributionList." + returnString;
			}
			return returnString;
		}

		public string FnSuppressAutoMessageForwarding(bool includeTableName = false ){
			string returnString = "Suppress_Auto_Message_Forwarding";
			if (includeTableName) {
					returnString = "UM8700MailboxDistributionList." + returnString;
			}
			return returnString;
		}
	}

	/// <summary>  Data Transfer Object (DTO) for UM8700MailboxDistributionList Table </summary>
	[Serializable]
	[TableOrView("UM8700MailboxDistributionList")]
	[TableName("UM8700MailboxDistributionList")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		/// <summary>
		/// GUID is the primary key: the NPoco PrimaryKey attribute on the class names this column,
		/// and the Reflection PrimaryKey attribute marks this property.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		/// <summary>
		/// A non-nullable Guid, so every row carries a value here, unlike the Guid? column below,
		/// which may read back as null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("UM8700MailboxGUID")]
		[Unique.Lib.NPoco.Column("UM8700MailboxGUID")]
		public System.Guid UM8700MailboxGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("UM8700DigitalNetworkingMailboxGUID")]
		[Unique.Lib.NPoco.Column("UM8700DigitalNetworkingMailboxGUID")]
		public System.Guid? UM8700DigitalNetworkingMailboxGUID { get; set; }
		/// <summary>
		/// Stored as a byte, so the values run from 0 to 255, and IsMatch compares them as plain
		/// numbers.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Accept_Message_From_Type")]
		[Unique.Lib.NPoco.Column("Accept_Message_From_Type")]
		public byte AcceptMessageFromType { get; set; }
		/// <summary>
		/// Each Suppress flag is a non-nullable bool, so it reads as true or false, never null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Suppress_Notification_SMS")]
		[Unique.Lib.NPoco.Column("Suppress_Notification_SMS")]
		public bool SuppressNotificationSMS { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Suppress_Notification_MWI")]
		[Unique.Lib.NPoco.Column("Suppress_Notification_MWI")]
		public bool SuppressNotificationMWI { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Suppress_Notification_IMN")]
		[Unique.Lib.NPoco.Column("Suppress_Notification_IMN")]
		public bool SuppressNotificationIMN { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Suppress_Auto_Message_Forwarding")]
		[Unique.Lib.NPoco.Column("Suppress_Auto_Message_Forwarding")]
		public bool SuppressAutoMessageForwarding { get; set; }
		/// <summary>
		///   Copies the current object to a new instance
		/// </summary>
		/// <returns> Returns a new instance of the DTO</returns>
		public DTOBasic Copy() {
			// All properties are value types, so the shallow copy from MemberwiseClone can be
			// changed freely without affecting the original.
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	public class Compare {
		/// <summary>
		/// Compares every column in declaration order and stops with false at the first difference.
		/// Two rows whose values are all equal match even when they are different instances. A null
		/// argument throws NullReferenceException when GUID is read.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second) {
			if (first.GUID != second.GUID) {
				return false;
			}
			if (first.UM8700MailboxGUID != second.UM8700MailboxGUID) {
				return false;
			}
			// A lifted Guid? comparison: null matches only null, and a null against any Guid
			// counts as a difference.
			if (first.UM8700DigitalNetworkingMailboxGUID != second.UM8700DigitalNetworkingMailboxGUID) {
				return false;
			}
			if (first.AcceptMessageFromType != second.AcceptMessageFromType) {
				return false;
			}
			if (first.SuppressNotificationSMS != second.SuppressNotificationSMS) {
				return false;
			}
			if (first.SuppressNotificationMWI != second.SuppressNotificationMWI) {
				return false;
			}
			if (first.SuppressNotificationIMN != second.SuppressNotificationIMN) {
				return false;
			}
			if (first.SuppressAutoMessageForwarding != second.SuppressAutoMessageForwarding) {
				return false;
			}
			return true;
		}
	}

	public class Query : CommonTableQuery<DTOBasic> {
		/// <summary>
		/// Returns a new InstanceTableQuery on every call, with type arguments that tie it to this
		/// table's DTOBasic and its SchemaName column methods.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
