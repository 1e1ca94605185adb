/*
 * Describes the BillingAccountSiteAssoc table, which pairs a billing account GUID with a site GUID
 * under its own row GUID. SchemaName supplies the column names both directly and through the site
 * association schema interface, and SchemaDef repeats them as constants. DTOBasic is the mapped
 * row, while Compare and Query provide value comparison and a query helper.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.UtilityBase;
using Unique.Utilities;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CAIRS.Common.Schema;
using Unique.CAIRS.Common.Schema.Interfaces;
using NPoco = Unique.Lib.NPoco;
using DTOReflection = Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BillingAccountSiteAssoc {
	/// <summary>
	/// The three interface members are implemented explicitly, so they can be reached only through
	/// an IClsSiteAssociationSchema reference. They return bare column names, because the Fn calls
	/// use the default false.
	/// </summary>
	public class SchemaName : IClsSiteAssociationSchema {
		String IClsSiteAssociationSchema.TableName => TableOrViewName();
		String IClsSiteAssociationSchema.RecordGuidFieldName => FnBillingAccountGUID();
		String IClsSiteAssociationSchema.SiteGuidFieldName => FnSiteGUID();
		public String TableOrViewName() { return "BillingAccountSiteAssoc";}
		public String FnGUID(Boolean includeTableName = false) { return includeTableName ? "BillingAccountSiteAssoc.GUID" : "GUID"; }
		public String FnBillingAccountGUID(Boolean includeTableName = false) { return includeTableName ? "BillingAccountSiteAssoc.BillingAccountGUID" : "BillingAccountGUID"; }
		public String FnSiteGUID(Boolean includeTableName = false) { return includeTableName ? "BillingAccountSiteAssoc.SiteGUID" : "SiteGUID"; }
	}
	public class SchemaDef {
		public const String TableOrViewName = "BillingAccountSiteAssoc";
		public const String FdGUID = "GUID";
		public const String FdBillingAccountGUID = "BillingAccountGUID";
		public const String FdSiteGUID = "SiteGUID";
	}

	/// <summary>
	/// Keyed on the row's own GUID, so the key alone does not make an account and site pair unique.
	/// </summary>
	[Serializable]
	[TableOrView( "BillingAccountSiteAssoc")]
	[TableName("BillingAccountSiteAssoc")]
	[NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		[DTOReflection.PrimaryKey]
		[DTOReflection.Column("GUID")]
		[NPoco.Column("GUID")]
		public Guid GUID {
			get; set;
		}
		[DTOReflection.Column("BillingAccountGUID")]
		[NPoco.Column("BillingAccountGUID")]
		public Guid BillingAccountGUID {
			get; set;
		}
		[DTOReflection.Column("SiteGUID")]
		[NPoco.Column("SiteGUID")]
		public Guid SiteGUID {
			get; set;
		}
		/// <summary>
		/// Shallow clone; all three members are Guid values, so nothing is shared.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic)this.MemberwiseClone();
		}
	}
	public class Compare {
		/// <summary>
		/// Compares the row GUID first, then both link GUIDs, stopping at the first difference;
		/// null arguments throw.
		/// </summary>
		public static Boolean IsMatch(DTOBasic first, DTOBasic second) {
			if (first.GUID != second.GUID) return false;
			if (first.BillingAccountGUID != second.BillingAccountGUID) return false;
			if (first.SiteGUID != second.SiteGUID) return false;
			return true;
		}
	}
	public class Query : CommonTableQuery<DTOBasic> {
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
} // Of Unique.DTO.Table.BillingAccountSiteAssoc
