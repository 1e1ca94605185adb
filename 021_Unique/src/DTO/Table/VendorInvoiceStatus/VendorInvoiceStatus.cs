/*
 * Maps the VendorInvoiceStatus table: SchemaDef and SchemaName give its two column names, DTOBasic
 * carries one row, Compare tests two rows for equality on every column, and Query hands out a
 * helper that pairs DTOBasic with SchemaName for table queries.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using System.Data.SqlClient;
using System.Security.Cryptography;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using NPocoMap = Unique.Lib.NPoco;

namespace Unique.DTO.Table.VendorInvoiceStatus {
	#region SchemaDef

	public class SchemaDef {
		public const string TableOrViewName = "VendorInvoiceStatus";
		public const string FdGUID = "GUID";
		public const string FdVendorInvoiceStatus = "Vendor_Invoice_Status";

	}
	#endregion

	#region SchemaFn

	public class SchemaName {

		public string TableOrViewName() { return "VendorInvoiceStatus"; }
		public string FnGUID(Boolean includeTableName = false) { return includeTableName ? "VendorInvoiceStatus.GUID" : "GUID"; }
		public string FnVendorInvoiceStatus(Boolean includeTableName = false) { return includeTableName ? "VendorInvoiceStatus.Vendor_Invoice_Status" : "Vendor_Invoice_Status"; }

	}
	#endregion

	#region BasicColumn

	/// <summary>
	/// Both attribute sets are kept in step: the NPoco ones drive the mapper, with ExplicitColumns
	/// limiting it to properties that carry a column attribute, and the DTOReflection ones mark the
	/// same key and columns for reflection.
	/// </summary>
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName(SchemaDef.TableOrViewName)]
	[NPocoMap.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		[DTOReflection.PrimaryKey][DTOReflection.Column(SchemaDef.FdGUID)][NPocoMap.Column(SchemaDef.FdGUID)] public Guid GUID { get;  set; }
		[DTOReflection.Column(SchemaDef.FdVendorInvoiceStatus)][NPocoMap.Column(SchemaDef.FdVendorInvoiceStatus)] public String VendorInvoiceStatus { get;  set; }

		public DTOBasic Copy()
		{
			// deep copy not required has no arrays / lists
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	#endregion

	#region Compare

	public class Compare  {
		/// <summary>
		/// Uses == on each property, so the string comparison is ordinal and case-sensitive, two
		/// null strings match, and a null first or second argument throws a NullReferenceException.
		/// </summary>
		public static Boolean IsMatch(DTOBasic first, DTOBasic second) {
			// all fields
			bool isMatch = (
			first.GUID 										== second.GUID
			&& first.VendorInvoiceStatus 					== second.VendorInvoiceStatus
			);

			if (isMatch) return true;
			return false;
		}
	}
	#endregion

	#region Query
	public class Query : CommonTableQuery<DTOBasic> {
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
	#endregion

}
