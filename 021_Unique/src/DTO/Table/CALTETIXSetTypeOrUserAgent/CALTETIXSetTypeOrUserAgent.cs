/*
 * Maps CALTETIXSetTypeOrUserAgent rows onto DTOBasic: a GUID key, ID and description strings, two
 * int columns, an optional SetTypeGUID and a Disabled flag. Each column name is written out in
 * three places that have to agree: the SchemaDef constants, the SchemaName methods, and the Column
 * and NPoco.Column attributes on each property. SchemaName lets callers build SQL with bare or
 * table-qualified names. Compare decides whether two loaded rows hold identical values, and
 * Query.GetHelper hands out a query helper typed on DTOBasic and SchemaName.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Enum = System.Enum;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Utilities= Unique.Utilities;

namespace Unique.DTO.Table.CALTETIXSetTypeOrUserAgent
{

	/// <summary>
	/// These are const strings, so unlike SchemaName's methods they can be used in attribute
	/// arguments and switch case labels.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "CALTETIXSetTypeOrUserAgent";
		public const string FdGUID = "GUID";
		public const string FdCALTETIXSetTypeorUserAgentID = "CALTETIX_Set_Type_or_User_Agent_ID";
		public const string FdCALTETIXSetTypeorUserAgentDescription = "CALTETIX_Set_Type_or_User_Agent_Description";
		public const string FdCALTETIXEndPointType = "CALTETIX_End_Point_Type";
		public const string FdCALTETIXDeviceorBoardType = "CALTETIX_Device_or_Board_Type";
		public const string FdSetTypeGUID = "SetTypeGUID";
		public const string FdDisabled = "Disabled";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "CALTETIXSetTypeOrUserAgent";
		}
		/// <summary>
		/// With includeTableName true, FnGUID(true) gives "CALTETIXSetTypeOrUserAgent.GUID", which keeps
		/// the column unambiguous in a join.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string fName = "GUID";
			if (includeTableName) { fName = "CALTETIXSetTypeOrUserAgent." + fName; }
			return fName;
		}
		public string FnCALTETIXSetTypeorUserAgentID(bool includeTableName = false)
		{
			string fName = "CALTETIX_Set_Type_or_User_Agent_ID";
			if (includeTableName) { fName = "CALTETIXSetTypeOrUserAgent." + fName; }
			return fName;
		}
		public string FnCALTETIXSetTypeorUserAgentDescription(bool includeTableName = false)
		{
			string fName = "CALTETIX_Set_Type_or_User_Agent_Description";
			if (includeTableName) { fName = "CALTETIXSetTypeOrUserAgent." + fName; }
			return fName;
		}
		public string FnCALTETIXEndPointType(bool includeTableName = false)
		{
			string fName = "CALTETIX_End_Point_Type";
			if (includeTableName) { fName = "CALTETIXSetTypeOrUserAgent." + fName; }
			return fName;
		}
		public string FnCALTETIXDeviceorBoardType(bool includeTableName = false)
		{
			string fName = "CALTETIX_Device_or_Board_Type";
			if (includeTableName) { fName = "CALTETIXSetTypeOrUserAgent." + fName; }
			return fName;
		}
		public string FnSetTypeGUID(bool includeTableName = false)
		{
			string fName = "SetTypeGUID";
			if (includeTableName) { fName = "CALTETIXSetTypeOrUserAgent." + fName; }
			return fName;
		}
		public string FnDisabled(bool includeTableName = false)
		{
			string fName = "Disabled";
			if (includeTableName) { fName = "CALTETIXSetTypeOrUserAgent." + fName; }
			return fName;
		}
	}

	/// <summary>
	/// Because of ExplicitColumns, NPoco maps only properties that carry NPoco.Column.
	/// NPoco.PrimaryKey names GUID as the column NPoco uses to find the row on update and delete.
	/// </summary>
	[System.Serializable]
	[TableOrView("CALTETIXSetTypeOrUserAgent")]
    [NPoco.TableName("CALTETIXSetTypeOrUserAgent")]
	[NPoco.PrimaryKey("GUID")]
	[NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[PrimaryKey]
		[Column("GUID")]
		[NPoco.Column("GUID")]
		public System.Guid GUID {get;set;}
		[Column("CALTETIX_Set_Type_or_User_Agent_ID")]
		[NPoco.Column("CALTETIX_Set_Type_or_User_Agent_ID")]
		public string CALTETIXSetTypeorUserAgentID {get;set;}
		[Column("CALTETIX_Set_Type_or_User_Agent_Description")]
		[NPoco.Column("CALTETIX_Set_Type_or_User_Agent_Description")]
		public string CALTETIXSetTypeorUserAgentDescription {get;set;}
		[Column("CALTETIX_End_Point_Type")]
		[NPoco.Column("CALTETIX_End_Point_Type")]
		public int CALTETIXEndPointType {get;set;}
		[Column("CALTETIX_Device_or_Board_Type")]
		[NPoco.Column("CALTETIX_Device_or_Board_Type")]
		public int CALTETIXDeviceorBoardType {get;set;}
		/// <summary>
		/// This is the only nullable column in the row. A row with no set type holds null here.
		/// IsMatch treats two nulls as equal, but null against any Guid value as different.
		/// </summary>
		[Column("SetTypeGUID")]
		[NPoco.Column("SetTypeGUID")]
		public System.Guid? SetTypeGUID {get;set;}
		[Column("Disabled")]
		[NPoco.Column("Disabled")]
		public bool Disabled {get;set;}

		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property here is a value type or an
		/// immutable string, so changing a property on the copy leaves the original unchanged.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
	}

	public class Compare
	{
		/// <summary>
		/// Fields are compared in declaration order, and the method returns false at the first one
		/// that differs. Strings compare by ordinal value, and SetTypeGUID by its lifted nullable
		/// equality. A null argument throws NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{

			if (first.GUID != second.GUID) return false;
			if (first.CALTETIXSetTypeorUserAgentID != second.CALTETIXSetTypeorUserAgentID) return false;
			if (first.CALTETIXSetTypeorUserAgentDescription != second.CALTETIXSetTypeorUserAgentDescription) return false;
			if (first.CALTETIXEndPointType != second.CALTETIXEndPointType) return false;
			if (first.CALTETIXDeviceorBoardType != second.CALTETIXDeviceorBoardType) return false;
			if (first.SetTypeGUID != second.SetTypeGUID) return false;
			if (first.Disabled != second.Disabled) return false;
			return true;
		}
	}

	public class Query : CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Each call returns a new InstanceTableQuery typed on this namespace's DTOBasic and
		/// SchemaName, so this method keeps no state between calls.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
