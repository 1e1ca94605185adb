/*
 * Maps the NetworkDeviceType table to C# code. Each row is a device type with a name, OID, vendor
 * and description, plus four groups of default port settings. SchemaDef and SchemaName give the
 * same column names, as compile-time constants and as methods that can prefix the table name.
 * DTOBasic holds one row and binds each property to its column through attributes. Compare.IsMatch
 * checks two rows field by field, and Query.GetHelper builds a query helper typed on DTOBasic and
 * SchemaName. A column name appears in SchemaDef, in SchemaName and in both Column attributes, so
 * a rename must change all four.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.NetworkDeviceType
{
	/// <summary>
	/// Column names as const strings, so they can be used where a compile-time constant is
	/// required, such as attribute arguments or case labels. Each value equals the name in the
	/// matching Column attributes on DTOBasic.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "NetworkDeviceType";
		public const string FdGUID = "GUID";
		public const string FdDeviceTypeName = "Device_Type_Name";
		public const string FdDeviceTypeOID = "Device_Type_OID";
		public const string FdDeviceTypeVendor = "Device_Type_Vendor";
		public const string FdDefaultTrunkPortTypeGUID = "DefaultTrunkPortTypeGUID";
		public const string FdDefaultStartTrunkPort = "Default_Start_Trunk_Port";
		public const string FdDefaultEndTrunkPort = "Default_End_Trunk_Port";
		public const string FdDefaultAccessPortTypeGUID = "DefaultAccessPortTypeGUID";
		public const string FdDefaultStartAccessPort = "Default_Start_Access_Port";
		public const string FdDefaultEndAccessPort = "Default_End_Access_Port";
		public const string FdDefaultMixedPortTypeGUID = "DefaultMixedPortTypeGUID";
		public const string FdDefaultStartMixedPort = "Default_Start_Mixed_Port";
		public const string FdDefaultEndMixedPort = "Default_End_Mixed_Port";
		public const string FdDefaultPatchPortTypeGUID = "DefaultPatchPortTypeGUID";
		public const string FdDefaultStartPatchPort = "Default_Start_Patch_Port";
		public const string FdDefaultEndPatchPort = "Default_End_Patch_Port";
		public const string FdDeviceTypeDescription = "Device_Type_Description";
	}

	/// <summary>
	/// Gives the table and column names through instance methods rather than constants.
	/// Query.GetHelper passes this type as a generic argument to the query helper.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "NetworkDeviceType";
		}

		/// <summary>
		/// Returns the bare column name by default. With includeTableName true it prefixes the
		/// table name and a dot, so FnGUID(true) returns "NetworkDeviceType.GUID". That form tells
		/// the columns apart when another table in the same statement also has a GUID column. Every
		/// Fn method below follows this pattern.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			var fnName = "GUID";
			if (includeTableName) fnName = "NetworkDeviceType." + fnName;
			return fnName;
		}

		public string FnDeviceTypeName(bool includeTableName = false)
		{
			var fnName = "Device_Type_Name";
			if (includeTableName) fnName = "NetworkDeviceType." + fnName;
			return fnName;
		}

		public string FnDeviceTypeOID(bool includeTableName = false)
		{
			var fnName = "Device_Type_OID";
			if (includeTableName) fnName = "NetworkDeviceType." + fnName;
			return fnName;
		}

		public string FnDeviceTypeVendor(bool includeTableName = false)
		{
			var fnName = "Device_Type_Vendor";
			if (includeTableName) fnName = "NetworkDeviceType." + fnName;
			return fnName;
		}

		public string FnDefaultTrunkPortTypeGUID(bool includeTableName = false)
		{
			var fnName = "DefaultTrunkPortTypeGUID";
			if (includeTableName) fnName = "NetworkDeviceType." + fnName;
			return fnName;
		}

		public string FnDefaultStartTrunkPort(bool includeTableName = false)
		{
			var fnName = "Default_Start_Trunk_Port";
			if (includeTableName) fnName = "NetworkDeviceType." + fnName;
			return fnName;
		}

		public string FnDefaultEndTrunkPort(bool includeTableName = false)
		{
			var fnName = "Default_End_Trunk_Port";
			if (includeTableName) fnName = "NetworkDeviceType." + fnName;
			return fnName;
		}

		public string FnDefaultAccessPortTypeGUID(bool includeTableName = false)
		{
			var fnName = "DefaultAccessPortTypeGUID";
			if (includeTableName) fnName = "NetworkDeviceType." + fnName;
			return fnName;
		}

		public string FnDefaultStartAccessPort(bool includeTableName = false)
		{
			var fnName = "Default_Start_Access_Port";
			if (includeTableName) fnName = "NetworkDeviceType." + fnName;
			return fnName;
		}

		public string FnDefaultEndAccessPort(bool includeTableName = false)
		{
			var fnName = "Default_End_Access_Port";
			if (includeTableName) fnName = "NetworkDeviceType." + fnName;
			return fnName;
		}

		public string FnDefaultMixedPortTypeGUID(bool includeTableName = false)
		{
			var fnName = "DefaultMixedPortTypeGUID";
			if (includeTableName) fnName = "NetworkDeviceType." + fnName;
			return fnName;
		}

		public string FnDefaultStartMixedPort(bool includeTableName = false)
		{
			var fnName = "Default_Start_Mixed_Port";
			if (includeTableName) fnName = "NetworkDeviceType." + fnName;
			return fnName;
		}

		public string FnDefaultEndMixedPort(bool includeTableName = false)
		{
			var fnName = "Default_End_Mixed_Port";
			if (includeTableName) fnName = "NetworkDeviceType." + fnName;
			return fnName;
		}

		public string FnDefaultPatchPortTypeGUID(bool includeTableName = false)
		{
			var fnName = "DefaultPatchPortTypeGUID";
			if (includeTableName) fnName = "NetworkDeviceType." + fnName;
			return fnName;
		}

		public string FnDefaultStartPatchPort(bool includeTableName = false)
		{
			var fnName = "Default_Start_Patch_Port";
			if (includeTableName) fnName = "NetworkDeviceType." + fnName;
			return fnName;
		}

		public string FnDefaultEndPatchPort(bool includeTableName = false)
		{
			var fnName = "Default_End_Patch_Port";
			if (includeTableName) fnName = "NetworkDeviceType." + fnName;
			return fnName;
		}

		public string FnDeviceTypeDescription(bool includeTableName = false)
		{
			var fnName = "Device_Type_Description";
			if (includeTableName) fnName = "NetworkDeviceType." + fnName;
			return fnName;
		}
	}

	/// <summary>
	/// One row of the table. Each mapped property carries two Column attributes with the same name:
	/// one from the project's reflection attributes and one from the NPoco mapping. Under NPoco's
	/// ExplicitColumns, only properties that carry its Column attribute are mapped, so a new
	/// property needs both attributes.
	/// </summary>
	[Serializable]
	[TableOrView("NetworkDeviceType")]
	[Unique.Lib.NPoco.TableName("NetworkDeviceType")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// Primary key, declared here by PrimaryKey and at class level by the NPoco
		/// PrimaryKey("GUID"). Both must name the same column.
		/// </summary>
		[PrimaryKey]
		[Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Column("Device_Type_Name")]
		[Unique.Lib.NPoco.Column("Device_Type_Name")]
		public string DeviceTypeName { get; set; }

		[Column("Device_Type_OID")]
		[Unique.Lib.NPoco.Column("Device_Type_OID")]
		public string DeviceTypeOID { get; set; }

		[Column("Device_Type_Vendor")]
		[Unique.Lib.NPoco.Column("Device_Type_Vendor")]
		public string DeviceTypeVendor { get; set; }

		/// <summary>
		/// The trunk, access, mixed and patch groups each have a nullable port type GUID and
		/// nullable start and end port numbers, so any of them can be null on its own. Nothing in
		/// this class checks that start does not exceed end, or that a range has a type.
		/// </summary>
		[Column("DefaultTrunkPortTypeGUID")]
		[Unique.Lib.NPoco.Column("DefaultTrunkPortTypeGUID")]
		public Guid? DefaultTrunkPortTypeGUID { get; set; }

		[Column("Default_Start_Trunk_Port")]
		[Unique.Lib.NPoco.Column("Default_Start_Trunk_Port")]
		public int? DefaultStartTrunkPort { get; set; }

		[Column("Default_End_Trunk_Port")]
		[Unique.Lib.NPoco.Column("Default_End_Trunk_Port")]
		public int? DefaultEndTrunkPort { get; set; }

		[Column("DefaultAccessPortTypeGUID")]
		[Unique.Lib.NPoco.Column("DefaultAccessPortTypeGUID")]
		public Guid? DefaultAccessPortTypeGUID { get; set; }

		[Column("Default_Start_Access_Port")]
		[Unique.Lib.NPoco.Column("Default_Start_Access_Port")]
		public int? DefaultStartAccessPort { get; set; }

		[Column("Default_End_Access_Port")]
		[Unique.Lib.NPoco.Column("Default_End_Access_Port")]
		public int? DefaultEndAccessPort { get; set; }

		[Column("DefaultMixedPortTypeGUID")]
		[Unique.Lib.NPoco.Column("DefaultMixedPortTypeGUID")]
		public Guid? DefaultMixedPortTypeGUID { get; set; }

		[Column("Default_Start_Mixed_Port")]
		[Unique.Lib.NPoco.Column("Default_Start_Mixed_Port")]
		public int? DefaultStartMixedPort { get; set; }

		[Column("Default_End_Mixed_Port")]
		[Unique.Lib.NPoco.Column("Default_End_Mixed_Port")]
		public int? DefaultEndMixedPort { get; set; }

		[Column("DefaultPatchPortTypeGUID")]
		[Unique.Lib.NPoco.Column("DefaultPatchPortTypeGUID")]
		public Guid? DefaultPatchPortTypeGUID { get; set; }

		[Column("Default_Start_Patch_Port")]
		[Unique.Lib.NPoco.Column("Default_Start_Patch_Port")]
		public int? DefaultStartPatchPort { get; set; }

		[Column("Default_End_Patch_Port")]
		[Unique.Lib.NPoco.Column("Default_End_Patch_Port")]
		public int? DefaultEndPatchPort { get; set; }

		[Column("Device_Type_Description")]
		[Unique.Lib.NPoco.Column("Device_Type_Description")]
		public string DeviceTypeDescription { get; set; }

		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property is either an immutable string or a
		/// value type, so setting a property on the copy leaves the original unchanged.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}

	public class Compare
	{
		/// <summary>
		/// Compares every mapped property in declaration order and returns false at the first
		/// difference. String != is ordinal and case-sensitive, so "Switch" and "switch" do not
		/// match. Nullable ints and Guids match when both are null, but null against a value
		/// differs: DefaultStartTrunkPort null against 0 returns false. Neither argument may be
		/// null, since the first line reads first.GUID and second.GUID.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID) { return false; }
			if (first.DeviceTypeName != second.DeviceTypeName) { return false; }
			if (first.DeviceTypeOID != second.DeviceTypeOID) { return false; }
			if (first.DeviceTypeVendor != second.DeviceTypeVendor) { return false; }
			if (first.DefaultTrunkPortTypeGUID != second.DefaultTrunkPortTypeGUID) { return false; }
			if (first.DefaultStartTrunkPort != second.DefaultStartTrunkPort) { return false; }
			if (first.DefaultEndTrunkPort != second.DefaultEndTrunkPort) { return false; }
			if (first.DefaultAccessPortTypeGUID != second.DefaultAccessPortTypeGUID) { return false; }
			if (first.DefaultStartAccessPort != second.DefaultStartAccessPort) { return false; }
			if (first.DefaultEndAccessPort != second.DefaultEndAccessPort) { return false; }
			if (first.DefaultMixedPortTypeGUID != second.DefaultMixedPortTypeGUID) { return false; }
			if (first.DefaultStartMixedPort != second.DefaultStartMixedPort) { return false; }
			if (first.DefaultEndMixedPort != second.DefaultEndMixedPort) { return false; }
			if (first.DefaultPatchPortTypeGUID != second.DefaultPatchPortTypeGUID) { return false; }
			if (first.DefaultStartPatchPort != second.DefaultStartPatchPort) { return false; }
			if (first.DefaultEndPatchPort != second.DefaultEndPatchPort) { return false; }
			// A property added to DTOBasic also needs a line here. Otherwise two rows that differ
			// only in that property will still match.
			if (first.DeviceTypeDescription != second.DeviceTypeDescription) { return false; }
			return true;
		}
	}

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Creates a new helper on each call rather than sharing one, pairing DTOBasic with this
		/// namespace's SchemaName.
		/// </summary>
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
		{
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic,SchemaName>();
		}
	}
}
