/*
 * Maps rows of the StandardSetTemplateCALTETIXDevice table onto DTOBasic, compares two instances
 * column by column in Compare.IsMatch, and hands out a typed query helper from Query.GetHelper.
 * Each mapped property carries two Column attributes, one read by the reflection utilities and one
 * by NPoco, and both must name the same column, or the two libraries will read different columns.
 */
#region Imports

using System;
using System.ComponentModel.DataAnnotations;

using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
#endregion

namespace Unique.DTO.Table.StandardSetTemplateCALTETIXDevice
{
		/// <summary>
		/// Maps one row of the StandardSetTemplateCALTETIXDevice table. The table name appears in two
		/// attributes, one per mapping library, so a rename must change both. Because of
		/// ExplicitColumns, NPoco maps only properties that carry its Column attribute.
		/// </summary>
		[Serializable]
		[TableOrView(@"StandardSetTemplateCALTETIXDevice")]
		[Unique.Lib.NPoco.TableName(@"StandardSetTemplateCALTETIXDevice")]
		[Unique.Lib.NPoco.PrimaryKey("GUID")]
		[ExplicitColumns()]
		public class DTOBasic : IDTOBase, GUIDField
		{
			[Unique.Utilities.DTO.Reflection.PrimaryKey]
			[Unique.Utilities.DTO.Reflection.Column("GUID")]
			[Unique.Lib.NPoco.Column("GUID")]
			public System.Guid GUID { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("CALTETIX_Set_Type_Name")]
			[Unique.Lib.NPoco.Column("CALTETIX_Set_Type_Name")]
			public System.String CALTETIXSetTypeName { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("CALTETIX_Device_Type")]
			[Unique.Lib.NPoco.Column("CALTETIX_Device_Type")]
			public System.Int32 CALTETIXDeviceType { get; set; }

			/// <summary>
			/// The property name does not follow its column; the attributes decide the mapping. SQL
			/// and column lookups must therefore use CALTETIX_LAN_ID, while C# code uses NECLANID.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("CALTETIX_LAN_ID")]
			[Unique.Lib.NPoco.Column("CALTETIX_LAN_ID")]
			public System.String NECLANID { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("CALTETIX_Device_Configured")]
			[Unique.Lib.NPoco.Column("CALTETIX_Device_Configured")]
			public System.Boolean CALTETIXDeviceConfigured { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("CALTETIX_Device_Software_Version")]
			[Unique.Lib.NPoco.Column("CALTETIX_Device_Software_Version")]
			public System.String CALTETIXDeviceSoftwareVersion { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("CALTETIX_Device_Description")]
			[Unique.Lib.NPoco.Column("CALTETIX_Device_Description")]
			public System.String CALTETIXDeviceDescription { get; set; }

			[Unique.Utilities.DTO.Reflection.Column("StandardSetTemplateGUID")]
			[Unique.Lib.NPoco.Column("StandardSetTemplateGUID")]
			public System.Guid StandardSetTemplateGUID { get; set; }

			/// <summary>
			/// NPoco treats this column as a row version for its concurrency check, and
			/// NotUpdateable keeps it out of written values, so the database alone sets it. IsMatch
			/// leaves it out, so two instances that differ only here still match.
			/// </summary>
			[NotUpdateable]
			[Unique.Utilities.DTO.Reflection.Column("VersionStamp")]
			[Unique.Lib.NPoco.VersionColumn("VersionStamp", Unique.Lib.NPoco.VersionColumnType.RowVersion)]
			public long VersionStamp { get; set; }

			/// <summary>
			/// MemberwiseClone gives a shallow copy, which is fully independent here because every
			/// property is a value type or an immutable string.
			/// </summary>
			public DTOBasic Copy()
			{
				return (DTOBasic)this.MemberwiseClone();
			}

		}

public class Compare
{

		/// <summary>
		/// Returns false at the first differing column and true only when all eight compared
		/// properties match. Strings compare by ordinal value and are case-sensitive, and two nulls
		/// count as equal. Passing null for either argument throws NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID) return false;
			if (first.CALTETIXSetTypeName != second.CALTETIXSetTypeName) return false;
			if (first.CALTETIXDeviceType != second.CALTETIXDeviceType) return false;
			if (first.NECLANID != second.NECLANID) return false;
			if (first.CALTETIXDeviceConfigured != second.CALTETIXDeviceConfigured) return false;
			if (first.CALTETIXDeviceSoftwareVersion != second.CALTETIXDeviceSoftwareVersion) return false;
			if (first.CALTETIXDeviceDescription != second.CALTETIXDeviceDescription) return false;
			if (first.StandardSetTemplateGUID != second.StandardSetTemplateGUID) return false;
			return true;
		}

}


public class Query : CommonTableQuery<DTOBasic>
{

		/// <summary>
		/// Creates a new helper on every call, typed by DTOBasic and SchemaName; nothing is cached
		/// or shared between calls.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}

}

}
