/*
 * Holds this table's name and eleven column names as constants, and SchemaName turns each into a
 * column reference for query text, optionally qualified by the table name. Property and column
 * names differ where underscores appear, so query text should use these names rather than the
 * DTOBasic property names.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CiscoCertificationAuthorityProxyFunctionInformationGroup
{
	public class SchemaDef
	{
		public const string TableOrViewName = "CiscoCertificationAuthorityProxyFunctionInformationGroup";

		public const string FdGUID = "GUID";
		public const string FdCiscoPhoneGuid = "CiscoPhoneGuid";
		public const string FdCertificationOperationGuid = "CertificationOperationGuid";
		public const string FdAuthenticationModeGuid = "AuthenticationModeGuid";
		/// <summary>
		/// Text columns mostly use underscored names, such as Authentication_String and Key_Order,
		/// whereas every GUID column keeps its property name exactly.
		/// </summary>
		public const string FdAuthenticationString = "Authentication_String";
		public const string FdKeyOrder = "Key_Order";
		public const string FdRSAKeySizeGuid = "RSAKeySizeGuid";
		public const string FdECKeySizeGuid = "ECKeySizeGuid";
		public const string FdOperationCompletesBy = "Operation_Completes_By";
		public const string FdCertificateOperationStatus = "Certificate_Operation_Status";
		public const string FdNote = "Note";

	}
	public class SchemaName
	{
		#region PrivateVar
		#endregion

		#region Method

		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
		public string FnGUID(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdGUID;
			// FnGUID(true) returns the table name followed by ".GUID"; with the default false it
			// returns GUID alone.
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnCiscoPhoneGuid(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdCiscoPhoneGuid;
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnCertificationOperationGuid(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdCertificationOperationGuid;
			// The property behind this column is Nullable<Guid>, so rows may carry NULL here,
			// which an SQL equality filter on a GUID will not match.
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnAuthenticationModeGuid(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdAuthenticationModeGuid;
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnAuthenticationString(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdAuthenticationString;
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnKeyOrder(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdKeyOrder;
			// FnKeyOrder(true) yields the table name, a dot and Key_Order; the underscore comes
			// from the constant, not from this method.
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnRSAKeySizeGuid(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdRSAKeySizeGuid;
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnECKeySizeGuid(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdECKeySizeGuid;
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnOperationCompletesBy(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdOperationCompletesBy;
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnCertificateOperationStatus(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdCertificateOperationStatus;
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnNote(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdNote;
			// Each Fn method follows the same two steps, so a new column needs a constant above
			// and a matching method here, plus attributes in DTOBasic and a check in
			// Compare.IsMatch.
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}

		#endregion
	}
}
