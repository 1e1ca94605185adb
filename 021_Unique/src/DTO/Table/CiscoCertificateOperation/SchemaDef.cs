/*
 * Holds the table and column names as constants, with SchemaName returning each column either bare
 * or prefixed by the table name for query text.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CiscoCertificateOperation
{
	public class SchemaDef
	{
		public const string TableOrViewName = "CiscoCertificateOperation";

		public const string FdGUID = "GUID";
		public const string FdSwitchGUID = "SwitchGUID";
		/// <summary>
		/// The column is Certificate_Operation while the property is CertificateOperation, so
		/// queries must use this constant.
		/// </summary>
		public const string FdCertificateOperation = "Certificate_Operation";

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
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnSwitchGUID(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdSwitchGUID;
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnCertificateOperation(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdCertificateOperation;
			// FnCertificateOperation(true) yields the table name, a dot and Certificate_Operation;
			// nothing is quoted.
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}

		#endregion
	}
}
